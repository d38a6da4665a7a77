Imports System.Data.OleDb

Public Class frmCheckDatabase

    ''' <summary>
    ''' Clears the grid on load so rows from an earlier check are not shown before OK is pressed.
    ''' </summary>
    Private Sub frmCheckDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        grdInfo.Clear()
    End Sub

    ''' <summary>
    ''' Each click reruns the whole check and replaces whatever the grid currently shows.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        GetData()
    End Sub

#Region "Data retrieval"
    ''' <summary>
    ''' Recomputes a checksum for every history row from its stored fields and lists only the rows
    ''' whose stored checksum does not match.
    ''' </summary>
    Private Sub GetData()
        pBar.Visible = True
        Dim count As Long = AreThereRecords("select id from history;")
        ' An empty history table ends the check early and hides the bar again, so pBar.Maximum is
        ' never set to zero.
        If count = 0 Then
            MsgBox("There are no history records!", , "Cannot check database!")
            pBar.Visible = False
            Exit Sub
        End If
        ' The bar advances one step per history row, so its maximum is the row count.
        pBar.Maximum = count
        pBar.Value = 0
        Dim dt2 As New DataTable
        Dim dr2 As DataRow = Nothing

        ' Columns are added without a type, so they hold strings; Status records why a row was
        ' listed.
        dt2.Columns.Add("ID")
        dt2.Columns.Add("Project")
        dt2.Columns.Add("BatchNumber")
        dt2.Columns.Add("SampleNumber")
        dt2.Columns.Add("ActionType")
        dt2.Columns.Add("SampleAction")
        dt2.Columns.Add("Technician")
        dt2.Columns.Add("DateTime")
        dt2.Columns.Add("CheckSum")
        dt2.Columns.Add("Status")
        Dim checksum As String = ""
        Dim dr3 As DataRow = Nothing
        Dim dt1 As DataTable = GetDataTable("select * from history order by id;")
        For Each dr1 As DataRow In dt1.Rows
            ' ID through Technician are joined in this order with the SqlDateTime form of the
            ' date, then passed through Encode with 456 and DownCode, and the first 10 characters
            ' are kept. Changing the field order or the date format changes every checksum.
            checksum = GetLeft(DownCode(Encode(dr1("ID") & dr1("Project") & dr1("BatchNumber") & dr1("SampleNumber") & dr1("ActionType") & dr1("SampleAction") & dr1("Technician") & SqlDateTime(dr1("DateTime")), 456, False)), 10)
            ' Concatenating with "" turns a null stored checksum into an empty string, so the
            ' comparison does not fail on null.
            If checksum <> "" & dr1("Checksum") Then
                dr3 = dt2.NewRow
                dr3("ID") = dr1("ID")
                dr3("Project") = dr1("Project")
                dr3("BatchNumber") = dr1("BatchNumber")
                dr3("SampleNumber") = dr1("SampleNumber")
                dr3("ActionType") = dr1("ActionType")
                dr3("SampleAction") = dr1("SampleAction")
                dr3("Technician") = dr1("Technician")
                dr3("DateTime") = dr1("DateTime")
                dr3("Checksum") = dr1("Checksum")
                dr3("Status") = "Bad Checksum"
                dt2.Rows.Add(dr3)
            End If
            pBar.Value += 1
        Next
        grdInfo.DataSource = dt2
        dt1 = Nothing
        dt2 = Nothing
        dr2 = Nothing
        dr3 = Nothing
        ' Typing the string column as DateTime lets the grid apply the hour-first display format.
        grdInfo.Cols("DateTime").DataType = GetType(DateTime)
        grdInfo.Cols("DateTime").Format = "HH:mm dd:MM:yyyy"
        grdInfo.AutoSizeCols()
        grdInfo.AutoSizeRows()

        MsgBox("Check database complete" & vbCrLf & vbCrLf & "Any records showing in the grid have failed the database check!", , "Check complete")
        pBar.Visible = False
        ' The cross-reference prompt is offered only when the database type is not ACCESS.
        If DbType = "ACCESS" Then
            Exit Sub
        Else
            If MsgBox("Do you want to run the Sub Location cross reference check?", MsgBoxStyle.YesNo, "Run Cross Reference check?") = MsgBoxResult.No Then Exit Sub
            MsgBox("Sub location error checking not yet inplemented!", , "Feature not yet implemented.")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Keeps the header label as wide as the form.
    ''' </summary>
    Private Sub frmCheckDatabase_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        lblHdr.Width = Me.Width
    End Sub

End Class
