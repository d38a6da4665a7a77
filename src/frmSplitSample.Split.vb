' Splits an existing sample into a chosen number of child samples and records what becomes of the
' original. The split button checks the inputs, inserts each child with the form's values, numbers
' it from its new row id, links it to a box sub location when needed, and writes history for both
' child and parent. It then updates the original and offers label printing. The shared Cancel flag
' decides whether closing asks for confirmation, so a finished split clears it before closing.
Partial Public Class frmSplitSample
    Inherits System.Windows.Forms.Form

    Private Sub cmdSampleType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSampleType.Click
        ' The flag is set only while the sample type dialog is open from here, and cleared once
        ' the list has been reloaded.
        SampleTypeQuick = True
        Using f As New frmSampleTypes
            f.ShowDialog()
        End Using
        ' The list is reloaded after the dialog closes so that a type added there exists before
        ' NewSampleType is selected; an empty NewSampleType leaves the current selection alone.
        GetSampleTypes()
        If NewSampleType <> "" Then
            cboSampleTypes.SelectedItem = NewSampleType
        End If
        SampleTypeQuick = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Setting Cancel before Close makes the Closing handler ask for confirmation.
        Cancel = True
        Me.Close()
    End Sub

    Private Sub frmSplitSample_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only closes flagged by Cancel are confirmed, so any close with the flag clear goes
        ' through without a prompt.
        If Cancel Then
            If MsgBox("Are you sure you want to cancel this split operation?", MsgBoxStyle.YesNo, "Cancel split?") = vbNo Then
                ' Answering No cancels the close and keeps the form open with its entries intact.
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtReAgent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReAgent.KeyPress
        ' Each KeyPress handler passes the key, and for most the current text, to a filter; a True
        ' result marks the key handled so it never reaches the text box.
        e.Handled = KeysPercent(e.KeyChar, txtReAgent.Text)
    End Sub

    Private Sub txtOMass_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOMass.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtOMass.Text)
    End Sub

    Private Sub txtUser16_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser16.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtUser16.Text)
    End Sub

    Private Sub txtUser17_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser17.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtUser17.Text)
    End Sub

    Private Sub txtUser18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser18.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtUser18.Text)
    End Sub

    Private Sub txtSplit_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSplit.KeyPress
        ' The split count is filtered by the key alone, without the current text.
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtMass_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMass.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtMass.Text)
    End Sub
    ''' <summary>
    ''' Returns False when any user field flagged mandatory for the current project has an empty
    ''' control, checking every row rather than stopping at the first failure. User01 to User10 are
    ''' read from combo boxes, User11 to User18 from text boxes, and User19 and User20 count as
    ''' empty when their date picker is unchecked. Field names outside User01 to User20 are ignored,
    ''' and a project with no userfields rows passes.
    ''' </summary>
    Private Function CheckMandatory() As Boolean
        Dim rtn As Boolean = True
        Dim parent As DataTable = GetDataTable("select * from userfields where ProjectID=" & ProjectID & " order by fieldname;")
        For Each r As DataRow In parent.Rows
            Dim strFieldname As String = r.Item("fieldname").ToString
            Select Case strFieldname
                Case Is = "User01"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser01.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User02"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser02.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User03"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser03.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User04"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser04.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User05"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser05.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User06"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser06.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User07"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser07.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User08"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser08.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User09"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser09.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User10"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser10.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User11"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser11.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User12"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser12.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User13"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser13.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User14"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser14.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User15"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser15.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User16"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser16.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User17"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser17.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User18"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser18.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User19"
                    ' A date picker always holds a date, so its Checked box stands in for an empty
                    ' value.
                    If Convert.ToBoolean(r.Item("mandatory")) And dpkUser19.Checked = False Then
                        rtn = False
                    End If
                Case Is = "User20"
                    If Convert.ToBoolean(r.Item("mandatory")) And dpkUser20.Checked = False Then
                        rtn = False
                    End If
            End Select
        Next
        Return rtn
    End Function
    ''' <summary>
    ''' Generates the child samples from the original (parent = original sample number), then keeps,
    ''' retires or disposes of the original. frmHistory cuts the linked sample number out of the two
    ''' split history texts at fixed positions, so those texts must stay exactly as they are.
    ''' </summary>
    Private Sub cmdSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSplit.Click

        Dim intSplit As Integer, intCount As Integer
        Dim strParent As String = txtSampleNumber.Text
        Dim strChild As String, strChildren As String = ""
        Dim Sql As String = "", strReason As String = ""
        Dim strSub As String, lngSub As Long
        Dim bBox As Boolean = False

        ' Validate the values
        If Not IsNumeric(txtSplit.Text) OrElse Val(txtSplit.Text) < 1 Then
            ' Every check, including the disposal reason below, runs before the first write, so
            ' leaving early changes no sample.
            MsgBox("You must enter the number of samples to generate!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If
        ' IsNumeric and Val also accept a decimal such as 2.6, which passes the check and CInt
        ' rounds to 3 children.
        intSplit = CInt(txtSplit.Text)
        If cboSampleTypes.Text = "" Or cboLocation.Text = "" Then
            MsgBox("You must select a sample type and a location!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If
        If Not CheckMandatory() Then
            MsgBox("You must complete all the mandatory fields (shown in red)!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If
        If Not (optKeepSample.Checked Or optRetireSample.Checked Or optDisposeSample.Checked) Then
            MsgBox("You must choose what happens to the original sample!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If
        If txtOMass.Text <> "" And Not IsNumeric(txtOMass.Text) Then
            MsgBox("The mass of the original sample is not a number!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If
        ' Only SQL databases track sub locations; a box (type 7) needs a free one per child.
        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            Dim dtLoc As DataTable = DoParamSql("select locationtype from locations where longlocation=@p0;", cboLocation.Text)
            ' A missing location row leaves bBox False, so the children get no sub location.
            bBox = (dtLoc.Rows.Count > 0 AndAlso GetDBDoubleValue(dtLoc.Rows(0), "locationtype", 0) = 7)
            ' For example, splitting into 5 with only 3 free sub locations stops here, before any
            ' child is created.
            If bBox AndAlso GetFreeSubLocations(cboLocation.Text) < intSplit Then
                MsgBox("There are not enough free sub locations in this location!", MsgBoxStyle.OkOnly, "Cannot split sample!")
                Exit Sub
            End If
        End If

        ' A disposal needs a reason when reasons are set up, as Form1.DisposeSamples asks for one.
        If optDisposeSample.Checked Then
            ' Access needs the type column bracketed; the other databases take it bare.
            If DbType = "ACCESS" Then Sql = "select id from reasons where [type]='disp';" Else Sql = "select id from reasons where type='disp';"
            ' With no disposal reasons defined the dialog is skipped and strReason stays empty,
            ' which the history entry later allows for.
            If AreThereRecords(Sql) > 0 Then
                Dim frm As New frmDispose
                frm.ShowDialog()
                strReason = frm.Reason
                ' Closing the reason dialog without a choice stops the split before anything is
                ' written.
                If strReason = "" Then
                    MsgBox("You must select a reason for Disposing of the original sample!", MsgBoxStyle.OkOnly, "Cannot split sample!")
                    Exit Sub
                End If
            End If
        End If

        Dim Mass As Double = 0
        ' Every child receives the same mass; blank or non-numeric text gives 0.
        If txtMass.Text.Length > 0 AndAlso IsNumeric(txtMass.Text) Then Mass = CDbl(txtMass.Text)
        ' Read once before the loop; when True each child is booked IN right after it is created.
        Dim bChildIn As Boolean = CBool(GetField("select splitchildin from settings;", "splitchildin", "bln", False))

        ' One progress step per child plus one for the original: a split into 3 runs the bar to 4.
        pBar.Maximum = intSplit + 1
        pBar.Value = 0
        pBar.Visible = True

        For intCount = 1 To intSplit
            strSub = ""
            If bBox Then
                ' The free sub location is looked up again for each child, and this child's number
                ' is written to it before the next iteration's lookup.
                lngSub = getNextFreeSubLocation(cboLocation.Text)
                strSub = DoParamSql("select xy from sublocations where id=@p0;", CInt(lngSub)).Rows(0)("xy").ToString
            End If

            ' The samplenumber 'x' is a placeholder until the id is known (as frmSample adds samples).
            Dim cols As String = "project, samplenumber, sampletype, batchnumber, externalref, mass, measurement, introdatetime, location, "
            ' The values list must stay in the same order as cols, because each value binds to the
            ' @p placeholder at its index.
            Dim values As New List(Of Object) From {lblProject.Text, "x", cboSampleTypes.Text, lblBatchNumber.Text, "", Mass, cboMeasurement.Text, Today, cboLocation.Text}
            ' The sublocation column is used only outside Access, so column and value are added
            ' together; an Access insert has 36 values (@p0 to @p35) and the others 37.
            If DbType <> "ACCESS" Then
                cols &= "sublocation, "
                values.Add(strSub)
            End If
            cols &= "bookinout, lastbookout, notes, reagent, parent, retired, disposed, " & _
                "user01, user02, user03, user04, user05, user06, user07, user08, user09, user10, " & _
                "user11, user12, user13, user14, user15, user16, user17, user18, user19, user20"
            ' Children start booked OUT, neither retired nor disposed, with parent set to the
            ' original number; the numeric user fields go through Val so blank text becomes 0, and
            ' an unchecked date picker supplies Nothing.
            values.AddRange(New Object() {"OUT", Today, txtNotes.Text, Val(txtReAgent.Text), strParent, 0, 0, _
                cboUser01.Text, cboUser02.Text, cboUser03.Text, cboUser04.Text, cboUser05.Text, _
                cboUser06.Text, cboUser07.Text, cboUser08.Text, cboUser09.Text, cboUser10.Text, _
                txtUser11.Text, txtUser12.Text, txtUser13.Text, txtUser14.Text, txtUser15.Text, _
                Val(txtUser16.Text), Val(txtUser17.Text), Val(txtUser18.Text), _
                If(dpkUser19.Checked, CObj(dpkUser19.Value.Date), Nothing), If(dpkUser20.Checked, CObj(dpkUser20.Value.Date), Nothing)})
            DoParamSql("insert into samples (" & cols & ") values (" & String.Join(", ", Enumerable.Range(0, values.Count).Select(Function(i) "@p" & i)) & ");", values.ToArray())

            ' The child number is S plus the id in LastID padded to eight digits, so id 1234 gives
            ' S00001234; the update then replaces the x placeholder of the inserted row.
            strChild = "S" & Format(LastID, "00000000")
            DoParamSql("update samples set samplenumber=@p0 where id=@p1;", strChild, CInt(LastID))
            ' The sub location is claimed by writing the child number into it.
            If bBox Then DoParamSql("update sublocations set samplenumber=@p0 where id=@p1;", strChild, CInt(lngSub))

            ' The parent receives one Split entry per child, so a split into 3 adds three to its
            ' history.
            AddHistory(strChild, "Split", "Sample generated from parent " & strParent, "", "")
            AddHistory(strParent, "Split", "Sample used to generate child: " & strChild, "", "")

            ' The IN booking finds the child by its new sample number, which is why it follows the
            ' numbering update.
            If bChildIn Then
                DoParamSql("update samples set bookinout='IN', lastbookin=@p0 where samplenumber=@p1;", Today, strChild)
                AddHistory(strChild, "Book in", "Sample automatically booked IN", "", "")
            End If

            ' Builds a comma list with a trailing comma, e.g. S00000101,S00000102, for label
            ' printing.
            strChildren &= strChild & ","
            pBar.Value += 1
        Next

        ' The original sample
        If txtOMass.Text <> "" Then
            ' txtOMass was checked as numeric earlier, so CDbl only sees a number here; a blank
            ' box leaves the original's mass as it was.
            DoParamSql("update samples set mass=@p0, measurement=@p1 where id=@p2;", CDbl(txtOMass.Text), cboOMeasurement.Text, CInt(SampleID))
            AddHistory(strParent, "Edit", "Mass after split " & txtOMass.Text & " " & cboOMeasurement.Text, "", "")
        End If
        If optRetireSample.Checked Then
            ' Keep needs no branch of its own: choosing it only skips the retire and dispose
            ' updates.
            DoParamSql("update samples set retired=1 where id=@p0;", CInt(SampleID))
            AddHistory(strParent, "Retired", "Sample Retired", "", "")
        End If
        If optDisposeSample.Checked Then
            ' Disposal moves the original to a fixed disposed location and blanks its sublocation
            ' and mysamples fields.
            DoParamSql("update samples set disposed=1, location='Dalritro / Disposed', sublocation='', mysamples='' where id=@p0;", CInt(SampleID))
            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                ' On the SQL databases any sub location still holding the parent's number is
                ' freed.
                DoParamSql("update sublocations set samplenumber=null where samplenumber=@p0;", strParent)
            End If
            ' strReason is empty when no disposal reasons are set up, which gives the shorter
            ' history text.
            If strReason = "" Then
                AddHistory(strParent, "Disposed", "Sample Disposed", "", "")
            Else
                AddHistory(strParent, "Disposed", "Sample Disposed" & vbNewLine & "Reason: " & strReason, "", "")
            End If
        End If
        ' This setting books the original IN whichever of keep, retire or dispose was chosen.
        If CBool(GetField("select splitoriginalin from settings;", "splitoriginalin", "bln", False)) Then
            DoParamSql("update samples set bookinout='IN', lastbookin=@p0 where id=@p1;", Today, CInt(SampleID))
            AddHistory(strParent, "Book in", "Sample automatically booked IN", "", "")
        End If
        ' Final progress step, for the original sample.
        pBar.Value += 1

        ' Labels for the new samples
        If MsgBox("The sample has been split." & vbCrLf & vbCrLf & "Do you want to print labels for the new samples?", MsgBoxStyle.YesNo, "Print labels?") = vbYes Then
            Dim SelLabel As New frmLabelSelect : SelLabel.ShowDialog()
            ' An empty SelectLabelName after the dialog means no label was chosen, so nothing
            ' prints.
            If SelectLabelName <> "" Then
                PrintLabel(SelectLabelName, SelectLabelPrinter, strChildren, False)
            End If
        End If

        ' The split is complete, so the close below must not ask whether to cancel it.
        Cancel = False
        Me.Close()

    End Sub
End Class
