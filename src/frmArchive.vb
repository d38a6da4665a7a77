' Moves history rows dated before the chosen cutoff from the working database into an archive
' database, then deletes them from the working one. The archive button first checks that matching
' rows exist, then hands off on DbType to one of three routines. Each routine reads the rows
' through getDataTable, writes them to the archive one insert at a time, and runs the delete only
' when no insert failed, so a failed copy leaves the source rows in place. The Access route uses
' its own OleDb connection, while the SQL Server and MySQL routes temporarily repoint the
' connection string that DoSql uses.
Imports System.Data.OleDb
Public Class frmArchive
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Index of the clock frame currently shown; the tick handler keeps it between 0 and 7.
    ''' </summary>
    Private Counter As Integer = 0
    ''' <summary>
    ''' True while the Access archive runs; the Closing handler cancels any close while it is set,
    ''' so every exit path of AccessArchive resets it.
    ''' </summary>
    Private Running As Boolean = False
    ''' <summary>
    ''' Set when an insert into the archive fails; reset at the start of AccessArchive and
    ''' reassigned for each row by the other two routines.
    ''' </summary>
    Private WriteFailed As Boolean = False
#Region " Windows Form Designer generated code "

    Private Sub frmArchive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modForms.GetForm(Me)
        ' Defaults the cutoff to one year before the current moment, so only rows older than a
        ' year are offered at first.
        dpkDate.Value = DateAdd(DateInterval.Year, -1, Now)
    End Sub
#End Region

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub cmdArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArchive.Click
        Dim sql As String = ""
        ' Each dialect delimits the cutoff date differently: Access wraps it in # signs and
        ' brackets the datetime column, while SQL Server and MySQL use a quoted string.
        If DbType = "ACCESS" Then
            sql = "select id from history where [datetime]<#" & SqlDate(dpkDate.Value) & "#;"
        End If
        If DbType = "MSSQL" Then
            sql = "select id from history where datetime<'" & SqlDate(dpkDate.Value) & "';"
        End If
        If DbType = "MYSQL" Then
            sql = "select id from history where datetime<'" & SqlDate(dpkDate.Value) & "';"
        End If
        ' The count check keeps the archive routines from running, and from touching the archive,
        ' when nothing falls before the cutoff.
        If AreThereRecords(sql) = 0 Then
            MsgBox("There are no history records before " & dpkDate.Value.ToShortDateString & "!", MsgBoxStyle.OkOnly, "Cannot archive data!")
            Exit Sub
        End If

        If DbType = "ACCESS" Then AccessArchive()
        If DbType = "MSSQL" Then
            MsSqlArchive()
        End If
        If DbType = "MYSQL" Then
            MySqlArchive()
        End If
    End Sub
#Region " Archive "

    Private Sub AccessArchive()
        ' The clock animation and disabled controls show progress; Refresh forces the label to
        ' paint because the copy loop below blocks the UI thread.
        tmrClock.Enabled = True
        picClock.Visible = True
        dpkDate.Enabled = False
        cmdArchive.Enabled = False
        cmdCancel.Enabled = False
        Running = True
        WriteFailed = False
        lblInfo.Text = "Copying history data...."
        lblInfo.Refresh()
        Dim aConn As New OleDbConnection
        ' The second argument selects the archive connection, while the rows are read through
        ' getDataTable from the working database, so two databases are in use at once.
        aConn.ConnectionString = GetConnectionString(False, True)

        Try
            aConn.Open()
        Catch ex As Exception
            ' On a failed open the UI is restored and Running cleared; without that the Closing
            ' handler would keep the form from closing.
            MsgBox("Failed to find or open archive database.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Archive")
            tmrClock.Enabled = False
            picClock.Visible = False
            dpkDate.Enabled = True
            cmdArchive.Enabled = True
            cmdCancel.Enabled = True
            Running = False
            Exit Sub
        End Try

        Dim dtHis As DataTable = getDataTable("select * from history where [datetime]<#" & _
              SqlDate(dpkDate.Value) & "# order by id;")

        Dim drHis As DataRow
        For Each drHis In dtHis.Rows
            ' The source ID is kept as the archive row's id. Text values are escaped with SqlTxt;
            ' SampleNumber and CheckSum go through Convert.ToString, which turns DBNull into an
            ' empty string, while the other text fields use CStr.
            Dim str As String = "insert into history (id, samplenumber, project, batchnumber, actiontype, sampleaction, technician, [datetime], checksum) values (" & _
                                  drHis("ID") & ", '" & SqlTxt(Convert.ToString(drHis("SampleNumber"))) & "', '" & _
                                  SqlTxt(CStr(drHis("Project"))) & "', '" & _
                                  SqlTxt(CStr(drHis("BatchNumber"))) & "', '" & _
                                  SqlTxt(CStr(drHis("ActionType"))) & "', '" & _
                                  SqlTxt(CStr(drHis("SampleAction"))) & "', '" & _
                                  SqlTxt(CStr(drHis("Technician"))) & "', #" & _
                                  SqlDateTime(drHis("datetime")) & "#,'" & _
                                  SqlTxt(Convert.ToString(drHis("CheckSum"))) & "');"
            WriteHistory(str, aConn)
            ' Stops at the first failed insert; rows already copied stay in the archive, but the
            ' delete below is skipped.
            If WriteFailed Then Exit For
        Next
        drHis = Nothing
        dtHis = Nothing

        aConn.Close()
        aConn.Dispose()
        aConn = Nothing
        If WriteFailed Then
            tmrClock.Enabled = False
            picClock.Visible = False
            dpkDate.Enabled = True
            cmdArchive.Enabled = True
            cmdCancel.Enabled = True
            Running = False
            lblInfo.Text = "Archive stopped. No history data was removed."
            Exit Sub
        End If
        lblInfo.Text = "Removing history data...."
        lblInfo.Refresh()
        ' Uses the same cutoff as the select, so the rows removed match the rows just copied.
        DoSql("delete * from history where [datetime]<#" & SqlDate(dpkDate.Value) & "#;", False)

        tmrClock.Enabled = False
        picClock.Visible = False
        dpkDate.Enabled = True
        cmdArchive.Enabled = True
        cmdCancel.Enabled = True
        Running = False
        lblInfo.Text = "Archive complete."
        ' The button pressed is not read, so OK and Cancel both lead to closing; Running is
        ' already False, so the close goes through.
        MsgBox("Archive action complete.", MsgBoxStyle.OkCancel, "Archive complete")
        Me.Close()
    End Sub

    Private Sub MsSqlArchive()


        lblInfo.Text = "Gathering data to archive...."
        Dim drHis As DataRow
        Dim dtHis As DataTable = getDataTable("select * from history where datetime<'" & _
              SqlDate(dpkDate.Value) & "' order by id;")

        ' DoSql reads MsSqlConnString, so from here each insert lands in the archive. The source
        ' ID goes into the archive's pid column rather than id.
        MsSqlConnString = GetConnectionString(False, True)
        lblInfo.Text = "Copying history data...."
        For Each drHis In dtHis.Rows
            WriteFailed = Not DoSql("insert into history (pid, samplenumber, project, batchnumber, actiontype, sampleaction, technician, datetime, checksum) values (" & _
                                  drHis("ID") & ", '" & SqlTxt(Convert.ToString(drHis("SampleNumber"))) & "', '" & _
                                  SqlTxt(CStr(drHis("Project"))) & "', '" & _
                                  SqlTxt(CStr(drHis("BatchNumber"))) & "', '" & _
                                  SqlTxt(CStr(drHis("ActionType"))) & "', '" & _
                                  SqlTxt(CStr(drHis("SampleAction"))) & "', '" & _
                                  SqlTxt(CStr(drHis("Technician"))) & "', '" & _
                                  SqlDateTime(drHis("Datetime")) & "', '" & _
                                  SqlTxt(Convert.ToString(drHis("CheckSum"))) & "');", False)
            If WriteFailed Then Exit For
        Next
        drHis = Nothing
        dtHis = Nothing
        lblInfo.Text = "Removing history data...."

        ' Restored before the WriteFailed check, so both the stopped and the completed paths leave
        ' DoSql pointing at the working database, where the delete must run.
        MsSqlConnString = GetConnectionString(False, False)
        If WriteFailed Then
            lblInfo.Text = "Archive stopped. No history data was removed."
            Exit Sub
        End If
        DoSql("delete from history where datetime<'" & SqlDate(dpkDate.Value) & "';", False)
        lblInfo.Text = "Archive complete."
        MsgBox("Archive action complete.", MsgBoxStyle.OkCancel, "Archive complete")
        Me.Close()
    End Sub

    Private Sub MySqlArchive()


        lblInfo.Text = "Gathering data to archive...."
        Dim drHis As DataRow
        Dim dtHis As DataTable = getDataTable("select * from history where datetime<'" & _
              SqlDate(dpkDate.Value) & "' order by id;")

        ' Points MySqlConnString, which the MySQL DoSql reads, at the archive.
        MySqlConnString = GetConnectionString(False, True)
        lblInfo.Text = "Copying history data...."
        For Each drHis In dtHis.Rows
            WriteFailed = Not DoSql("insert into history (pid, samplenumber, project, batchnumber, actiontype, sampleaction, technician, datetime, checksum) values (" & _
                                  drHis("ID") & ", '" & SqlTxt(Convert.ToString(drHis("SampleNumber"))) & "', '" & _
                                  SqlTxt(CStr(drHis("Project"))) & "', '" & _
                                  SqlTxt(CStr(drHis("BatchNumber"))) & "', '" & _
                                  SqlTxt(CStr(drHis("ActionType"))) & "', '" & _
                                  SqlTxt(CStr(drHis("SampleAction"))) & "', '" & _
                                  SqlTxt(CStr(drHis("Technician"))) & "', '" & _
                                  SqlDateTime(drHis("Datetime")) & "', '" & _
                                  SqlTxt(Convert.ToString(drHis("CheckSum"))) & "');", False)
            If WriteFailed Then Exit For
        Next
        drHis = Nothing
        dtHis = Nothing
        lblInfo.Text = "Removing history data...."

        ' As in the SQL Server route, the working connection is restored before any early exit,
        ' and the delete below then runs against it.
        MySqlConnString = GetConnectionString(False, False)
        If WriteFailed Then
            lblInfo.Text = "Archive stopped. No history data was removed."
            Exit Sub
        End If
        DoSql("delete from history where datetime<'" & SqlDate(dpkDate.Value) & "';", False)
        lblInfo.Text = "Archive complete."
        MsgBox("Archive action complete.", MsgBoxStyle.OkCancel, "Archive complete")
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs one statement on an open connection owned by the caller, which also closes it. An error
    ''' is shown together with the statement text and not rethrown; it sets WriteFailed for the caller.
    ''' </summary>
    Private Sub WriteHistory(ByVal str As String, ByVal conn As OleDbConnection)
        Try
            Dim com As New OleDbCommand
            com.CommandText = str
            com.Connection = conn
            com.ExecuteNonQuery()
            com = Nothing
        Catch ex As Exception
            WriteFailed = True
            MsgBox(ex.ToString & vbCrLf & vbCrLf & str)
        End Try
    End Sub
#End Region

    Private Sub tmrIcon_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClock.Tick
        Counter = Counter + 1
        ' Wraps after the eighth frame: Counter 7 becomes 8, then resets to 0, so imgClock needs
        ' at least eight images.
        If Counter > 7 Then Counter = 0
        picClock.Image = imgClock.Images(Counter)
        picClock.Refresh()
    End Sub

    Private Sub frmArchive_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Blocks closing, including through the cancel button, while Running is set.
        e.Cancel = Running
    End Sub

    Private Sub cmdCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
