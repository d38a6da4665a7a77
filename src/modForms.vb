''' <summary>
''' Keeps each form's position and size between runs and applies a shared look. GetForm, called when
''' a form opens, reads the per-form entries under the product name's Forms section, whose keys
''' match those SetForm hands to SaveReg, and centres the form if none were stored. It then sets
''' opacity from the Opacity setting and styles the header label. The fade routines step opacity in
''' tenths when the FormFade setting is on.
''' </summary>
Module modForms

    ''' <summary>
    ''' Background that SetHeader applies to each form's lblHdr label.
    ''' </summary>
    Public HeaderColor As Color = Color.FromArgb(1, 53, 101)

    Sub GetForm(ByVal frm As Form)
        Dim str As String
        str = Application.ProductName()

        Dim Cx, Cy As Integer

        If Not CBool(GetSetting(str, "Forms", frm.Name, False)) Then
            Cx = Screen.PrimaryScreen.Bounds.Width
            Cy = Screen.PrimaryScreen.Bounds.Height

            ' With no stored flag the form is centred on the primary screen: for example, a
            ' 1920x1080 screen and an 800x600 form give Left 560 and Top 240.
            frm.Left = (Cx / 2) - (frm.Width / 2)
            frm.Top = (Cy / 2) - (frm.Height / 2)
        Else
            frm.Left = GetSetting(str, "Forms", frm.Name & ".left", 0)

            frm.Top = GetSetting(str, "Forms", frm.Name & ".top", 0)

            ' Fixed dialogs keep their designed size, and a stored width or height of 0 (the
            ' default when absent) also leaves the size unchanged.
            If frm.FormBorderStyle <> FormBorderStyle.FixedDialog Then
                Cx = GetSetting(str, "Forms", frm.Name & ".width", 0)
                Cy = GetSetting(str, "Forms", frm.Name & ".height", 0)
                If Cx <> 0 Then
                    frm.Width = Cx
                End If

                If Cy <> 0 Then
                    frm.Height = Cy
                End If
            End If
        End If


        If GetSetting(str, "Settings", "Opacity", False) Then
            frm.Opacity = 0.9
        Else
            frm.Opacity = 1
        End If

        SetHeader(frm)

        ' A closed form lets go of the message boxes it owns (Mono makes the form of the running
        ' modal loop their owner); else their finalisers and its own lay it out on the finaliser
        ' thread after its fonts are freed, and the program ends.
        AddHandler frm.FormClosed, Sub() Array.ForEach(frm.OwnedForms, AddressOf frm.RemoveOwnedForm)

    End Sub

    Sub SetHeader(ByVal frm As Form)
        Try
            ' Controls("lblHdr") searches direct children only; on a form without that label it
            ' yields Nothing, and the exception on the next line is swallowed.
            Dim LbLHdr As Label = frm.Controls("lblHdr")
            LbLHdr.Image = Nothing
            LbLHdr.BackColor = HeaderColor
            LbLHdr.ForeColor = Color.WhiteSmoke
            LbLHdr.BorderStyle = BorderStyle.None
        Catch ex As Exception
        End Try
    End Sub

    Sub SetForm(ByVal frm As Form)
        Dim strAppName As String
        strAppName = Application.ProductName()

        ' A minimised form's position and size are not saved, so the last normal bounds persist.
        If frm.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        'SetForm(self,active)
        SaveReg("Forms", frm.Name, "True")

        'SetForm(self,left)
        SaveReg("Forms", frm.Name & ".left", frm.Left)

        'SetForm(self,top)
        SaveReg("Forms", frm.Name & ".top", frm.Top)

        'SetForm(self,width)
        SaveReg("Forms", frm.Name & ".width", frm.Width)

        'SetForm(self,height)
        SaveReg("Forms", frm.Name & ".height", frm.Height)
    End Sub

    Sub FormFadeIn(ByVal frm As Form)
        Dim strAppName As String
        strAppName = Application.ProductName()
        Dim op As Double
        Dim x As Double
        If GetSetting(strAppName, "Settings", "Opacity", False) Then
            op = 0.9
        Else
            op = 1
        End If
        If GetSetting(strAppName, "Settings", "FormFade", False) Then
            ' Stepping a Double by 0.1 accumulates rounding, so the last value can fall just short
            ' of op; the line after the loop restores 0.9 exactly.
            For x = 0 To op Step 0.1
                frm.Opacity = x
                frm.Refresh()
            Next x
        End If
        If op = 0.9 Then
            frm.Opacity = 0.9
        End If

    End Sub

    Sub FormFadeOut(ByVal frm As Form)
        Dim strAppName As String
        strAppName = Application.ProductName()
        Dim op As Double
        Dim x As Double
        If GetSetting(strAppName, "Settings", "Opacity", False) Then
            op = 0.9
        Else
            op = 1
        End If
        If GetSetting(strAppName, "Settings", "FormFade", False) Then
            ' Leaves the form at or near zero opacity.
            For x = op To 0 Step -0.1
                frm.Opacity = x
                frm.Refresh()
            Next x
        End If
    End Sub

    Sub TrimAllControls(frm As Form)
        Dim c As Control
        ' Only direct children are trimmed, so controls inside panels or group boxes are not, and
        ' any error setting Text is ignored.
        For Each c In frm.Controls
            Try
                c.Text = Trim(c.Text)
            Catch ex As Exception
            End Try
        Next c
    End Sub

End Module
