' Lets the user create, edit or remove a project's sponsor details, with the project title as its
' unique key. The caller sets AddEdit and, for an edit, Project before the form loads; Load then
' fills the fields and enables the per-project buttons. SaveProject either inserts a new project
' with its default user fields, columns and admin access, or updates the existing row. The Changed
' flag, set by every text box, drives the save prompt shown on closing.
Imports System.ComponentModel
Public Class frmProjects
    ''' <summary>
    ''' Compared against "Add" and "Edit"; a successful add switches it to "Edit" so that later
    ''' saves update the same row.
    ''' </summary>
    Public AddEdit As String
    ''' <summary>
    ''' Title of the project being edited; the update and detail queries look the row up by this
    ''' value rather than by the text box.
    ''' </summary>
    Public Project As String

    ''' <summary>
    ''' Set by every text box's TextChanged handler and cleared after loading or saving.
    ''' </summary>
    Dim Changed As Boolean

    Private Sub frmProjects_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        ' In Add mode, the retire, users, user-field and column buttons stay as designed until the
        ' first save gives the project an ID.
        If AddEdit = "Edit" Then
            GetProjectDetails()
            txtProject.Enabled = False
            cmdRetire.Enabled = True
            cmdUsers.Enabled = True
            cmdUserFields.Enabled = True
            cmdColumns.Enabled = True
        End If
        ' Runs after the Edit branch, so a user without the canusers permission loses the Users
        ' button even when editing.
        If Not Convert.ToBoolean(GetField("select canusers from users where username='" & SqlTxt(CurrentUser) & "';", "canusers", "bln", False)) Then
            cmdUsers.Enabled = False
        End If
        ' Filling the text boxes fires their TextChanged handlers, so the flag is reset last to
        ' avoid a false save prompt.
        Changed = False
    End Sub

    Private Sub GetProjectDetails()
        Dim dsTmp As DataRow

        txtProject.Text = Project
        ' Expects one existing project with this title; the row's ID goes into lblProjectID, which
        ' the retire, user-field and column actions read.
        dsTmp = GetDataRow("select * from projects where projecttitle='" & SqlTxt(Project) & "';", False)
        lblProjectID.Text = dsTmp.Item("ID")
        txtSponsor.Text = dsTmp.Item("SponsorName")
        txtContact.Text = dsTmp.Item("Contact")
        txtAdd1.Text = dsTmp.Item("Add1")
        txtAdd2.Text = dsTmp.Item("Add2")
        txtAdd3.Text = dsTmp.Item("Add3")
        txtTown.Text = dsTmp.Item("Town")
        txtCountry.Text = dsTmp.Item("Country")
        txtCounty.Text = dsTmp.Item("County")
        txtPostCode.Text = dsTmp.Item("PostCode")
        txtTel.Text = dsTmp.Item("Tel")
        txtNotes.Text = dsTmp.Item("Notes")
        dsTmp = Nothing
        Changed = False
    End Sub

    Private Sub txtProject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProject.TextChanged
        ' An empty title disables Save, so the validation in SaveProject is a second guard.
        cmdSave.Enabled = txtProject.Text.Length > 0
        Changed = True
    End Sub

    Private Sub txtSponsor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSponsor.TextChanged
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
    Private Sub txtCountry_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCountry.TextChanged
        Changed = True
    End Sub
    Private Sub txtPostCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPostCode.TextChanged
        Changed = True
    End Sub
    Private Sub txtTel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel.TextChanged
        Changed = True
    End Sub
    Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        Changed = True
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' On success the project now has an ID, so the buttons that depend on it are switched on,
        ' with Users again limited by the canusers permission.
        If SaveProject() Then
            MsgBox("Project was successfully saved.", MsgBoxStyle.Information, "Save Project")
            cmdRetire.Enabled = True
            cmdUsers.Enabled = Convert.ToBoolean(GetField("select canusers from users where username='" & SqlTxt(CurrentUser) & "';", "canusers", "bln", False))
            cmdUserFields.Enabled = True
            cmdColumns.Enabled = True
        End If
    End Sub

    Private Function SaveProject() As Boolean
        Try
            Dim sSql As String
            Dim ctlTmp As Control
            Dim myColumns As DataTable
            Dim colCount As Integer
            Dim fieldCapt As String
            Dim fieldName As String
            Dim fieldcount As Integer

            ' Trims the text of every control on the form; controls whose Text cannot be set are
            ' skipped by the empty Catch.
            For Each ctlTmp In Me.Controls
                Try
                    ctlTmp.Text = Trim(ctlTmp.Text)
                Catch
                End Try
            Next

            If txtProject.Text = "" Then
                MsgBox("You must supply the project name!", MsgBoxStyle.Exclamation, "Cannot add project!")
                Return False
            End If

            ' A False result blocks the save with the message below.
            If Not CheckReservedChars(txtProject.Text) Then
                MsgBox("You cannot use any of these characters, ' \ % * $ "" in a project name.", MsgBoxStyle.Exclamation, "Cannot add project!")
                Return False
            End If
            If AddEdit = "Add" Then
                ' Only the add path shows the wait cursor; the Finally block restores the default
                ' cursor on every exit, including the early Return for a duplicate title.
                Me.Cursor = Cursors.WaitCursor
                ' Titles must be unique, which is why the ID can then be read back by title alone.
                If AreThereRecords("select id from projects where projecttitle='" & SqlTxt(txtProject.Text) & "';") > 0 Then
                    MsgBox("The project title already exists!", MsgBoxStyle.Exclamation, "Cannot save project!")
                    Return False
                End If
                sSql = "insert into projects (projecttitle, sponsorname, contact, add1, add2, add3, town, county, country, postcode, tel, notes)"
                sSql = sSql & " values"
                sSql = sSql & " ('" & SqlTxt(txtProject.Text)
                sSql = sSql & "', '" & SqlTxt(txtSponsor.Text)
                sSql = sSql & "', '" & SqlTxt(txtContact.Text)
                sSql = sSql & "', '" & SqlTxt(txtAdd1.Text)
                sSql = sSql & "', '" & SqlTxt(txtAdd2.Text)
                sSql = sSql & "', '" & SqlTxt(txtAdd3.Text)
                sSql = sSql & "', '" & SqlTxt(txtTown.Text)
                sSql = sSql & "', '" & SqlTxt(txtCounty.Text)
                sSql = sSql & "', '" & SqlTxt(txtCountry.Text)
                sSql = sSql & "', '" & SqlTxt(txtPostCode.Text)
                sSql = sSql & "', '" & SqlTxt(txtTel.Text)
                sSql = sSql & "', '" & SqlTxt(txtNotes.Text)
                sSql = sSql & "');"
                DoSql(sSql, False)
                Dim newID As Integer = GetField("SELECT ID FROM Projects WHERE ProjectTitle='" & SqlTxt(txtProject.Text) & "'", "ID", "int", False)
                lblProjectID.Text = newID

                ' Seeds 20 user fields for the new project; for example fieldcount 7 gives
                ' FieldName "User07" and FieldText "User Field 07", not mandatory. Note fieldCapt
                ' holds the stored name and fieldName the display text.
                For fieldcount = 1 To 20
                    fieldName = Format(fieldcount, "00")
                    fieldCapt = "User" & fieldName
                    fieldName = "User Field " & fieldName

                    DoSql("INSERT INTO UserFields (FieldName, FieldText, Mandatory, ProjectID) VALUES('" & fieldCapt & "','" & fieldName & "',0," & newID & ")", False)
                Next fieldcount

                ' Each project gets its own copy of the default column layout, with ColShow stored
                ' as 1 or 0.
                myColumns = GetDataTable("SELECT * FROM DefaultColumns")
                For Each tmpR As DataRow In myColumns.Rows

                    colCount = IIf(tmpR.Item("ColShow"), 1, 0)
                    sSql = "INSERT INTO Columns (ColCaption, ColName, ColOrder, ColShow, ProjectID) VALUES('" & SqlTxt(tmpR.Item("ColCaption")) & "','" & SqlTxt(tmpR.Item("ColName")) & "'," & tmpR.Item("ColOrder") & "," & colCount & "," & newID & ")"
                    DoSql(sSql, False)
                Next

                ' The ADMIN user is linked to the project by title, not by ID.
                DoSql("insert into projectusers (username, project) values ('ADMIN', '" & SqlTxt(txtProject.Text) & "');", False)
                ' From here the form behaves as an edit of the saved project, and the title can no
                ' longer be changed.
                AddEdit = "Edit"
                Project = txtProject.Text
                txtProject.Enabled = False
            Else
                'Update
                sSql = "update projects set sponsorname='" & SqlTxt(txtSponsor.Text)
                sSql = sSql & "', contact='" & SqlTxt(txtContact.Text)
                sSql = sSql & "', add1='" & SqlTxt(txtAdd1.Text)
                sSql = sSql & "', add2='" & SqlTxt(txtAdd2.Text)
                sSql = sSql & "', add3='" & SqlTxt(txtAdd3.Text)
                sSql = sSql & "', town='" & SqlTxt(txtTown.Text)
                sSql = sSql & "', county='" & SqlTxt(txtCounty.Text)
                sSql = sSql & "', country='" & SqlTxt(txtCountry.Text)
                sSql = sSql & "', postcode='" & SqlTxt(txtPostCode.Text)
                sSql = sSql & "', tel='" & SqlTxt(txtTel.Text)
                sSql = sSql & "', notes='" & SqlTxt(txtNotes.Text)
                sSql = sSql & "' where projecttitle='" & SqlTxt(Project) & "';"
                DoSql(sSql, False)
            End If
            ' Cleared only after a successful save, so a failed save still triggers the prompt on
            ' closing.
            Changed = False
            Return True
        Catch ex As Exception
            ' Any database or conversion error is shown in full and reported as a failed save.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "System Error - SaveProject()")
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub frmProjects_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Changed Then
            ' Answering Yes cancels the close and leaves the form open; No lets it close with the
            ' edits unsaved.
            If MsgBox("You have made changes." & vbCrLf & vbCrLf & "Do you want to save the changes?", MsgBoxStyle.YesNo, "Save Changes?") = MsgBoxResult.Yes Then
                e.Cancel = True
                Return
            End If
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdRetire_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRetire.Click
        ' A project still referenced by samples, matched by title, cannot be removed.
        If AreThereRecords("select id from samples where project='" & SqlTxt(txtProject.Text) & "';") > 0 Then
            MsgBox("There are samples in the database listed under this project!", MsgBoxStyle.OkOnly, "Cannot remove project!")
            Exit Sub
        End If
        If MsgBox("Are you sure you want to remove this project?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Remove Project") = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Dependent rows are deleted before the project row; project users are matched by title,
        ' the other tables by this ID.
        Dim projectID As String = lblProjectID.Text
        DoSql("delete from projectusers where project='" & SqlTxt(txtProject.Text) & "';", False)
        DoSql("delete from UserFields where ProjectID=" & SqlTxt(projectID) & ";", False)
        DoSql("delete from DropDown where ProjectID=" & projectID & ";", False)
        DoSql("delete from Columns where ProjectID=" & projectID & ";", False)
        DoSql("delete from projects where ID=" & projectID & ";", False)
        MsgBox("Project was successfully removed.", MsgBoxStyle.Information, "Save Project")
        ' The form closes after removal; if edits were pending, the closing prompt still appears.
        Me.Close()
    End Sub

    Private Sub cmdUsers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUsers.Click
        ' Opened modally, so this form waits until user access editing is finished.
        Dim frm As New frmProjectUser
        frm.Pr = txtProject.Text
        frm.lblProjectName.Text = txtProject.Text
        frm.ShowDialog()
    End Sub

    Private Sub cmdUserFields_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUserFields.Click
        Dim frm As New frmUserFields
        ' CInt needs lblProjectID to hold a numeric ID, which it does once the project has been
        ' loaded or saved, the only times this button is enabled.
        frm.ProjectID = CInt(lblProjectID.Text)
        frm.lblHdr.Text = "User Field Setup - " & txtProject.Text
        frm.ShowDialog()

    End Sub

    Private Sub cmdColumns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColumns.Click
        Dim frm As New frmColumnSelect
        ' Same ID requirement as the user-field setup; the dialog edits this project's copy of the
        ' columns made when it was added.
        frm.ProjectID = CInt(lblProjectID.Text)
        frm.lblProjectName.Text = txtProject.Text
        frm.ShowDialog()

    End Sub
End Class
