''' <summary>
''' Shows the single row of the company table in text boxes and writes it back when saved. On load,
''' GetDetails fills the boxes and then clears the Changed flag, since filling them raises every
''' TextChanged handler. Each edit sets Changed to True. Save trims and checks the input, deletes
''' the stored row, inserts the new one, clears the flag and closes. Any close that still has
''' Changed set asks the user first.
''' </summary>
Public Class frmCompany

    Inherits System.Windows.Forms.Form

    Private Changed As Boolean

    Private Sub frmCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetDetails()
    End Sub

    Private Sub GetDetails()

        ' An empty table leaves every box blank, and Changed keeps its default of False.
        If AreThereRecords("select * from company;") = 0 Then Exit Sub

        With GetDataRow("select * from company;", False)
            txtCompany.Text = .Item("Company")
            txtContact.Text = .Item("Contact")
            txtAdd1.Text = .Item("Add1")
            txtAdd2.Text = .Item("Add2")
            txtAdd3.Text = .Item("Add3")
            txtTown.Text = .Item("Town")
            txtCounty.Text = .Item("County")
            txtPostCode.Text = .Item("PostCode")
            txtTel.Text = .Item("Tel")
        End With
        ' Reset last, because the assignments above have just set Changed through the TextChanged
        ' handlers.
        Changed = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A refused save keeps the form open with the details.
        If Not SaveDetails() Then Exit Sub
        ' Cleared before closing so the Closing prompt does not ask again about changes that are
        ' now stored.
        Changed = False
        Me.Close()
    End Sub

    Private Function SaveDetails() As Boolean

        Dim objCntrl As Control

        'Remove leading or trailing spaces
        For Each objCntrl In Me.Controls
            ' The empty Catch skips any control whose Text cannot be set, so one such control does
            ' not stop the trim pass.
            Try
                objCntrl.Text = Trim(objCntrl.Text)
            Catch
            End Try
        Next objCntrl

        ' Runs after trimming, so a name of only spaces, such as "   ", becomes "" and is refused.
        If txtCompany.Text = "" Then
            MsgBox("You must supply your company name!", MsgBoxStyle.OkOnly, "Canot save company details!")
            Return False
        End If

        ' Each database type gets its own delete syntax, and any other DbType value runs no
        ' delete. The delete followed by the insert keeps the table at one row.
        If DbType = "ACCESS" Then DoSql("delete * from company;", False)
        If DbType = "MSSQL" Then DoSql("delete from company;", False)
        If DbType = "MYSQL" Then DoSql("delete from company;", False)

        ' Every value goes through SqlTxt before it is placed inside quotes in the statement.
        DoSql("insert into company (" & _
            "company, contact, add1, add2, add3, town, county, postcode, tel" & _
        ") values ('" & _
            SqlTxt(txtCompany.Text) & "', '" & _
            SqlTxt(txtContact.Text) & "', '" & _
            SqlTxt(txtAdd1.Text) & "', '" & _
            SqlTxt(txtAdd2.Text) & "', '" & _
            SqlTxt(txtAdd3.Text) & "', '" & _
            SqlTxt(txtTown.Text) & "', '" & _
            SqlTxt(txtCounty.Text) & "', '" & _
            SqlTxt(txtPostCode.Text) & "', '" & _
            SqlTxt(txtTel.Text) & "');", False)
        Return True
    End Function

    Private Sub frmCompany_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Changed = True Then
            If MsgBox("You have made changes." & vbCrLf & vbCrLf & _
                "Do you want to save the changes?", _
                MsgBoxStyle.YesNo, "Save changes?") = MsgBoxResult.Yes Then
                ' Answering Yes cancels the close so the form stays open. No lets it close without
                ' saving.
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub txtCompany_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompany.TextChanged
        Changed = True
    End Sub

    Private Sub txtContact_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContact.TextChanged
        Changed = True
    End Sub

    Private Sub txtAdd1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdd1.TextChanged
        Changed = True
    End Sub

    Private Sub txtAdd2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdd2.TextChanged
        Changed = True
    End Sub

    Private Sub txtAdd3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdd3.TextChanged
        Changed = True
    End Sub

    Private Sub txtTown_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTown.TextChanged
        Changed = True
    End Sub

    Private Sub txtCounty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCounty.TextChanged
        Changed = True
    End Sub

    Private Sub txtPostCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPostCode.TextChanged
        Changed = True
    End Sub

    Private Sub txtTel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel.TextChanged
        Changed = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The close still goes through the Closing check, so unsaved edits bring up the prompt.
        Me.Close()
    End Sub
End Class
