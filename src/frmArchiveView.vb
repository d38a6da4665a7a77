Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Public Class frmArchiveView
    Private Sub frmArchiveView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetData()
    End Sub

    Private Sub GetData()
        ' Any DbType other than these three strings leaves the grid unchanged.
        If DbType = "ACCESS" Then
            AccessGetData()
        End If
        If DbType = "MSSQL" Then
            MsSqlGetData()
        End If
        If DbType = "MYSQL" Then
            MySqlGetData()
        End If
    End Sub
    Private Sub AccessGetData()
        ' The trimmed values are written back, so the boxes show exactly what was searched.
        txtSample.Text = Trim(txtSample.Text)
        txtBatch.Text = Trim(txtBatch.Text)
        Dim oConn As New OleDbConnection
        oConn.ConnectionString = GetConnectionString(False, True)
        Try
            ' The connection is opened before any SQL is built, so a missing archive is reported
            ' and the load is abandoned early.
            oConn.Open()
        Catch ex As Exception
            MsgBox("Failed to find or open archive database.", MsgBoxStyle.Exclamation, "Archive")
            Exit Sub
        End Try
        Dim strSQL As String = "select * from history where "
        If txtSample.Text <> "" Then
            strSQL = strSQL & "samplenumber=? and "
        End If
        If txtBatch.Text <> "" Then
            strSQL = strSQL & "batchnumber=? and "
        End If
        ' With only a sample given, "...where samplenumber=? and " loses its trailing "and ". With
        ' both boxes empty, the bare "where " is dropped, leaving "select * from history order by
        ' id;".
        If Microsoft.VisualBasic.Right(strSQL, 6) = "where " Then
            strSQL = Microsoft.VisualBasic.Left(strSQL, Len(strSQL) - 6)
        End If
        If Microsoft.VisualBasic.Right(strSQL, 4) = "and " Then
            strSQL = Microsoft.VisualBasic.Left(strSQL, Len(strSQL) - 4)
        End If
        strSQL = strSQL & "order by id;"
        Dim oDa As New OleDbDataAdapter(strSQL, oConn)
        ' OleDb binds ? markers by position, not by name, so the parameters must be added in the
        ' same sample-then-batch order as the markers. This path matches exact values, unlike the
        ' LIKE searches of the other backends.
        If txtSample.Text <> "" Then
            oDa.SelectCommand.Parameters.AddWithValue("@samplenumber", txtSample.Text)
        End If
        If txtBatch.Text <> "" Then
            oDa.SelectCommand.Parameters.AddWithValue("@batchnumber", txtBatch.Text)
        End If
        Dim oDs As New DataSet
        oDa.Fill(oDs, "History")
        grdArchive.DataSource = oDs.Tables("History")
        oDs.Dispose()
        oDa.Dispose()
        oConn.Close()
        oConn.Dispose()
        oConn = Nothing
        ' This assumes the history table has a DateTime column. Typing it as Date lets the grid
        ' apply the hour-first display format.
        grdArchive.Cols("DateTime").DataType = GetType(Date)
        grdArchive.Cols("DateTime").Format = "HH:mm dd/MM/yyyy"
        grdArchive.AutoSizeCols()
        grdArchive.AutoSizeRows()
    End Sub
    Private Sub MsSqlGetData()
        ' Builds the connection string with True as the second argument, so GetDataTable below
        ' runs against the archive.
        MsSqlConnString = GetConnectionString(False, True)
        txtSample.Text = Trim(txtSample.Text)
        txtBatch.Text = Trim(txtBatch.Text)
        Dim strSQL As String = "select * from history where "
        If txtSample.Text <> "" Then
            ' Matches substrings: sample text 12 becomes like '%12%', after the text passes
            ' through CleanLike.
            strSQL = strSQL & "samplenumber like '%" & CleanLike(txtSample.Text) & "%' and "
        End If
        If txtBatch.Text <> "" Then
            strSQL = strSQL & "batchnumber like '%" & CleanLike(txtBatch.Text) & "%' and "
        End If
        If GetRight(strSQL, 6) = "where " Then
            strSQL = GetLeft(strSQL, Len(strSQL) - 6)
        End If
        If GetRight(strSQL, 4) = "and " Then
            strSQL = GetLeft(strSQL, Len(strSQL) - 4)
        End If
        strSQL = strSQL & "order by id;"
        ' The whole statement is lowercased, search text included, so filter values reach the
        ' server in lower case.
        strSQL = LCase(strSQL)
        Dim dt As DataTable = GetDataTable(strSQL)
        grdArchive.DataSource = dt
        dt = Nothing
        grdArchive.Cols("DateTime").DataType = GetType(Date)
        grdArchive.Cols("DateTime").Format = "HH:mm dd/MM/yyyy"
        grdArchive.AutoSizeCols()
        grdArchive.AutoSizeRows()
        ' Rebuilds the shared string with False, so later queries elsewhere do not keep using the
        ' archive setting.
        MsSqlConnString = GetConnectionString(False, False)
    End Sub
    Private Sub MySqlGetData()
        ' Same archive swap as the SQL Server loader, applied to the MySQL connection string.
        MySqlConnString = GetConnectionString(False, True)
        txtSample.Text = Trim(txtSample.Text)
        txtBatch.Text = Trim(txtBatch.Text)
        Dim strSQL As String = "select * from history where "
        If txtSample.Text <> "" Then
            strSQL = strSQL & "samplenumber like '%" & CleanLike(txtSample.Text) & "%' and "
        End If
        If txtBatch.Text <> "" Then
            strSQL = strSQL & "batchnumber like '%" & CleanLike(txtBatch.Text) & "%' and "
        End If
        If GetRight(strSQL, 6) = "where " Then
            strSQL = GetLeft(strSQL, Len(strSQL) - 6)
        End If
        If GetRight(strSQL, 4) = "and " Then
            strSQL = GetLeft(strSQL, Len(strSQL) - 4)
        End If
        strSQL = strSQL & "order by id;"
        strSQL = LCase(strSQL)
        Dim dt As DataTable = GetDataTable(strSQL)
        grdArchive.DataSource = dt
        dt = Nothing
        grdArchive.Cols("DateTime").DataType = GetType(Date)
        grdArchive.Cols("DateTime").Format = "HH:mm dd/MM/yyyy"
        grdArchive.AutoSizeCols()
        grdArchive.AutoSizeRows()
        MySqlConnString = "Server=" & mySqlServer & ";Database=" & "Dalritro" & ";Uid=" & mySqlUser & ";Pwd=" & mySqlPassword & ";"
        ' Restores the shared MySQL string with False, as the SQL Server loader does.
        MySqlConnString = GetConnectionString(False, False)
    End Sub
    ''' <summary>
    ''' Returns the registry Database setting with its last 11 characters removed.
    ''' </summary>
    Private Function GetPath() As String
        Dim sTmp As String = GetReg("Settings", "Database", "")
        sTmp = Microsoft.VisualBasic.Left(sTmp, Len(sTmp) - 11)
        Return sTmp
    End Function

    Private Sub frmArchiveView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the header label spanning the full form width.
        lblHdr.Width = Me.Width
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        GetData()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim sHdr As String = "Archive list"
        Dim sFt As String = "Printed on " & Now()
        ' A stored ReportPrinter registry value overrides the default printer. The x default marks
        ' that no value is stored.
        With grdArchive.PrintParameters
            'Printing
            If GetReg("Settings", "ReportPrinter", "x") <> "x" Then
                .PrintDocument.PrinterSettings.PrinterName = GetReg("Settings", "ReportPrinter", "x")
            End If
            .PrintDocument.DefaultPageSettings.Landscape = False
        End With
        ' Prints portrait, scaling the columns to the page width, with the archive title as header
        ' and the print time as footer.
        grdArchive.PrintGrid("System Report", PrintGridFlags.FitToPageWidth, sHdr, sFt)
    End Sub
End Class
