''' <summary>
''' Maintains the list of sample types stored in the sampletypes table. Loading the form and each
''' successful add or remove refill lstSamples through GetSampleTypes, so the list follows the
''' table. Adding goes through a frmInput prompt and records the new name in NewSampleType. Removal
''' is refused while any sample still uses that type.
''' </summary>
Public Class frmSampleTypes

    Private Sub frmSampleTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Purpose: Set up the form on load

        'Get screen info
        GetForm(Me)

        'Buttons and list population
        GetSampleTypes()

    End Sub

    ''' <summary>
    ''' The list is cleared first, so repeated calls never duplicate entries.
    ''' </summary>
    Private Sub GetSampleTypes()
        'Purpose : Get all the sample types

        lstSamples.Items.Clear()

        ' An empty table leaves the list cleared and skips the second query.
        If AreThereRecords("select id from sampletypes;") = 0 Then Exit Sub

        Dim r As DataRow
        ' The query sorts by sampletype, so names are added in that order.
        With GetDataTable("select * from sampletypes order by sampletype;")
            For Each r In .Rows
                lstSamples.Items.Add(r("SampleType"))
            Next
            r = Nothing
        End With

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'Purpose : Add a new sample type

        NewSampleType = ""

        ' NewSampleType was cleared above, so it stays empty unless this add succeeds. The prompt
        ' is set up for upper-case alphanumeric input of at most 20 characters.
        Dim frmInput As New frmInput
        With frmInput
            .Caption = "New sample type"
            .Prompt = "Enter the name of the new sample type"
            .InputType = frmInput.eInputType.AlphaNumeric
            .InputCase = frmInput.eInputCase.Upper
            .MaxLength = 20
            .ShowDialog()
            .Dispose()
        End With
        ' FormInput is read after the prompt has closed. An empty value is treated as a cancel,
        ' and nothing is added.
        If FormInput = "" Then Exit Sub

        ' Duplicate names are rejected by counting matching rows before the insert.
        If AreThereRecords("select id from sampletypes where sampletype='" & SqlTxt(FormInput) & "';") > 0 Then
            MsgBox("This sample type already exists!", MsgBoxStyle.OkOnly, "Cannot add sample type!")
        Else
            DoSql("insert into sampletypes (sampletype) values ('" & SqlTxt(FormInput) & "');", False)
            NewSampleType = FormInput
            ' When SampleTypeQuick is set, the form is closed right after the insert, with the new
            ' name already stored in NewSampleType.
            If SampleTypeQuick Then Me.Close()
            GetSampleTypes()
        End If

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        'Purpose : Remove a sample type from the database

        If lstSamples.SelectedItem = "" Then Exit Sub

        ' A type still referenced by any sample cannot be removed.
        If AreThereRecords("select id from samples where sampletype='" & _
                                        SqlTxt(lstSamples.SelectedItem) & "';") > 0 Then
            MsgBox("There are samples in the database of this sample type!", _
                   MsgBoxStyle.OkOnly, "Cannot remove sample type!")
        ElseIf MsgBox("Are you sure you want to remove this sample type?", _
                        MsgBoxStyle.YesNo, "Remove sample type?") = MsgBoxResult.No Then
            Exit Sub
        Else
            ' DbType chooses the delete statement: ACCESS uses delete *, while MSSQL and MYSQL use
            ' a plain delete. Any other DbType value deletes nothing, though the list is still
            ' refreshed.
            If DbType = "ACCESS" Then DoSql("delete * from sampletypes where sampletype='" & _
                                                SqlTxt(lstSamples.SelectedItem) & "';", False)
            If DbType = "MSSQL" Then DoSql("delete from sampletypes where sampletype='" & _
                                                SqlTxt(lstSamples.SelectedItem) & "';", False)
            If DbType = "MYSQL" Then DoSql("delete from sampletypes where sampletype='" & _
                                                SqlTxt(lstSamples.SelectedItem) & "';", False)
            GetSampleTypes()
        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

End Class
