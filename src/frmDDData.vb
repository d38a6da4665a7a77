''' <summary>
''' Manages the choices of one drop-down, picked by DDIndex within ProjectID, so callers must set
''' both fields before showing the form, because Load queries with them at once. Load applies the
''' form colors and then fills the list box. Add asks for text through frmInput, rejects a
''' duplicate, inserts it and reloads. Remove refuses while any sample of the project stores that
''' text in the matching userNN column; otherwise it deletes by ID and reloads. Every reload goes
''' through GetDropDownInfo, which also enables Remove only when rows exist.
''' </summary>
Public Class frmDDData
    Inherits System.Windows.Forms.Form
    Public DDIndex As Integer
    Public ProjectID As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmDDData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' set the form colors
        GetForm(Me)

        ' Get DropDown Info
        GetDropDownInfo()

    End Sub


    Private Sub GetDropDownInfo()
        Dim dt As DataTable


        ' Rows are sorted by text, and ID becomes the list value so Remove can delete by key while
        ' the user sees ddtext.
        dt = GetDataTable("select ID, ddtext from dropdown where ddindex=" & DDIndex & " AND projectid=" & ProjectID & " order by ddtext;")
        With lstDropDown
            .DataSource = dt
            .ValueMember = "ID"
            .DisplayMember = "ddtext"
            ' Selecting the first row keeps SelectedValue valid for Remove; an empty table
            ' disables Remove since nothing can be deleted.
            If dt.Rows.Count > 0 Then
                .SelectedIndex = 0
                cmdRemove.Enabled = True
            Else
                cmdRemove.Enabled = False
            End If
        End With

        ' clean up
        dt = Nothing
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim frmS As New frmInput
        With frmS
            .InputType = frmInput.eInputType.AlphaNumeric
            .Caption = "Drop down selection data"
            .Prompt = "Enter the new drop down selection data"
            .InputCase = frmInput.eInputCase.Mixed
            .ShowDialog()
        End With
        ' FormInput is set by the input dialog; an empty value means no entry, so nothing is
        ' added.
        If FormInput = "" Then Exit Sub

        ' see if the dropdown value already exists
        If AreThereRecords("select id from dropdown where ddindex=" & DDIndex & " AND projectid=" & ProjectID & " AND ddtext='" & SqlTxt(FormInput) & "';") > 0 Then
            ' The duplicate check matches exact text only within this drop-down and project, so
            ' the same text may exist in other drop-downs.
            MsgBox("This data already exists for this drop down!", MsgBoxStyle.OkOnly, "Cannot add to drop down selection data!")
            Exit Sub
        End If

        DoSql("insert into dropdown (ddindex, ddtext, projectid) values (" & DDIndex & ", '" & SqlTxt(FormInput) & "'," & ProjectID & ");", False)
        GetDropDownInfo()

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim strsql As String
        Dim fld As String, proj As String

        If lstDropDown.Text.Length = 0 Then Exit Sub

        ' can we remove item?
        ' check samples table to see if this item being used in samples table
        ' for this project!

        fld = "user" & Format(DDIndex, "00") 'sample field that is querying us.
        ' Samples are matched by project title, not ID, so the title is looked up first; with
        ' DDIndex 3 the checked column is user03.
        proj = GetField("SELECT projecttitle FROM projects WHERE id=" & ProjectID, "projecttitle", "str", False) ' current project.
        strsql = "select id from samples where project='" & SqlTxt(proj) & "' and " & fld & "='" & SqlTxt(lstDropDown.Text) & "';"

        If AreThereRecords(strsql) > 0 Then
            MsgBox("There are samples using " & vbCrLf & "You cannot remove this selection from the list.", MsgBoxStyle.Exclamation, "Remove Drop-down Item")
            Exit Sub
        End If

        ' Deleting by the selected ID rather than the text removes only this one row.
        DoSql("delete from dropdown where ID=" & lstDropDown.SelectedValue & ";", False)
        GetDropDownInfo()
    End Sub
End Class
