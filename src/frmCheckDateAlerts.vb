' Lets the user pick a stored alert and test whether any samples currently meet its date criteria,
' then optionally hand the matching search back to the main screen. On load the alerts table is
' bound to grdAlerts, captioned, and rows for projects the current user is not assigned to are
' hidden. cmdCheck_Click builds one SQL query from the selected row, runs it, colours that row red
' or green and keeps the query text in txtInfo. cmdCopy_Click relies on that order: it only works
' after a check and passes the query's condition part out through the shared AlertSearch variable.
Imports C1.Win.C1FlexGrid

Public Class frmCheckDateAlerts
    ''' <summary>
    ''' Set to True after any check has run, whether or not samples were found; cmdCopy_Click
    ''' refuses to copy while it is still False.
    ''' </summary>
    Private Checked As Boolean = False
    Private sql As String
    ''' <summary>
    ''' Alerts are loaded and the grid formatted every time the form opens, so the grid always
    ''' reflects the alerts table at that moment.
    ''' </summary>
    Private Sub frmCheckDateAlerts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GetForm(Me)
        GetAlerts()
    End Sub
    ''' <summary>
    ''' Binding the table replaces the grid's columns, so DoGrid must run after the binding, since
    ''' it addresses columns by their database names.
    ''' </summary>
    Private Sub GetAlerts()
        Dim mAlerts As DataTable
        mAlerts = GetDatatable("select * from alerts order by alertname;")
        grdAlerts.DataSource = mAlerts
        mAlerts = Nothing
        DoGrid()
    End Sub
    ''' <summary>
    ''' Clearing AlertSearch on exit means the caller sees an empty search when the form is closed
    ''' this way.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        AlertSearch = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each query has the same shape: select sample ids matching the alert's sample, batch and
    ''' project, or project alone, then filter on one date column. Only the first filter in that
    ''' list is used.
    ''' </summary>
    Private Sub cmdCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheck.Click
        Dim mFound As Boolean
        Dim i As Integer
        Dim mDays As Integer
        Dim mMonths As Integer
        Dim mYears As Integer
        Dim mStyle As CellStyle
        Dim mOK As CellStyle
        Dim mDate As Date
        Dim mField As String
        Dim mFixed As Boolean
        Dim mSkipDate As Date
        ' The selected alert's id is looked up again so that an alert deleted since the grid was
        ' loaded ends the check without building a query.
        If AreThereRecords("select id from alerts where id=" & CInt(grdAlerts(grdAlerts.Row, "id").ToString) & ";") = False Then
            Exit Sub
        End If
        ' Red marks an alert with matching samples and light green marks one without; the styles
        ' are applied to the checked row near the end of this method.
        mStyle = grdAlerts.Styles.Add("Alert")
        mStyle.BackColor = Color.Red
        mOK = grdAlerts.Styles.Add("OK")
        mOK.BackColor = Color.LightGreen
        Dim mRow As Integer
        Dim mAmount As Integer
        mDays = 0
        mMonths = 0
        mYears = 0
        mDate = Nothing
        mField = Nothing
        mFixed = False
        mSkipDate = Nothing
        mFound = False
        mFound = False
        mDays = 0
        mMonths = 0
        mYears = 0
        mDate = Nothing
        mField = ""
        mRow = grdAlerts.Row
        ' Get the criteria for the search from the selected alert.
        If grdAlerts(mRow, "alertdate").ToString <> "" Then
            ' A filled alertdate makes this a fixed-date alert: samples whose date column is on or
            ' after this date are matches. Otherwise the days, months and years columns give an
            ' age, and samples older than that age are matches.
            mDate = grdAlerts(mRow, "alertdate").ToString
            mFixed = False
        Else
            If grdAlerts(mRow, "days").ToString <> "" Then mDays = grdAlerts(mRow, "days").ToString
            If grdAlerts(mRow, "months").ToString <> "" Then mMonths = grdAlerts(mRow, "months").ToString
            If grdAlerts(mRow, "years").ToString <> "" Then mYears = grdAlerts(mRow, "years").ToString
            mFixed = True
        End If
        ' The hidden userfieldindex column selects which samples column the date test is made
        ' against: "19" and "20" pick the two user columns, and "00" picks introdatetime.
        If grdAlerts(mRow, "userfieldindex").ToString = "19" Then mField = "User19"
        If grdAlerts(mRow, "userfieldindex").ToString = "20" Then mField = "User20"
        If grdAlerts(mRow, "userfieldindex").ToString = "00" Then mField = "introdatetime"
        Dim mSQL As String
        mSQL = Nothing
        'Do searches.
        If grdAlerts(mRow, "alerttype").ToString = "Sample" Then
            ' For a fixed-date alert the three database branches differ only in the date literal:
            ' Access needs it wrapped in # marks, MSSQL and MySQL in quotes.
            If mFixed = False Then
                If DbType = "MSSQL" Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and " & mField & ">='" & SqlDate(mDate) & "';"
                If DbType = "MYSQL" Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and " & mField & ">='" & SqlDate(mDate) & "';"
                If DbType = "ACCESS" Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and " & mField & ">=#" & SqlDate(mDate) & "#;"
                If AreThereRecords(mSQL) <> 0 Then mFound = True
            Else
                ' Each database spells date arithmetic differently, so the same test "sample date
                ' plus interval is not after now" is written three ways. If more than one of days,
                ' months and years is non-zero, the later assignment overwrites the earlier one,
                ' so years beats months and months beats days. Example with days = 180: a sample
                ' dated 200 days ago gives a date 20 days ago, which is not after now, so it
                ' matches. A sample dated 100 days ago gives a date 80 days ahead, so it does not
                ' match.
                If DbType = "MSSQL" Then
                    If mDays <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and dateadd(day, " & mDays & ", " & mField & ") <='" & SqlDate(Now) & "';"
                    If mMonths <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and dateadd(month, " & mMonths & ", " & mField & ") <='" & SqlDate(Now) & "';"
                    If mYears <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and dateadd(year, " & mYears & ", " & mField & ") <='" & SqlDate(Now) & "';"
                End If
                If DbType = "MYSQL" Then
                    If mDays <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and date_add(" & mField & ", interval " & mDays & " day) <='" & SqlDate(Now) & "';"
                    If mMonths <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and date_add(" & mField & ", interval " & mMonths & " month) <='" & SqlDate(Now) & "';"
                    If mYears <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and date_add(" & mField & ", interval " & mYears & " year) <='" & SqlDate(Now) & "';"
                End If
                If DbType = "ACCESS" Then
                    If mDays <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and DateAdd('d', " & mDays & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                    If mMonths <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and DateAdd('m', " & mMonths & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                    If mYears <> 0 Then mSQL = "select id from samples where samplenumber='" & SqlTxt(grdAlerts(mRow, "samplenumber").ToString) & "' and DateAdd('yyyy', " & mYears & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                End If
                ' Any returned row is enough to flag the alert; the number of matches is not kept.
                If AreThereRecords(mSQL) <> 0 Then mFound = True
            End If
        End If
        ' Batch alerts match on batch number and project together, so equal batch numbers in other
        ' projects are not counted.
        If grdAlerts(mRow, "alerttype").ToString = "Batch" Then
            If mFixed = False Then
                If DbType = "MSSQL" Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and " & mField & ">='" & SqlDate(mDate) & "';"
                If DbType = "MYSQL" Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and " & mField & ">='" & SqlDate(mDate) & "';"
                If DbType = "ACCESS" Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and " & mField & ">=#" & SqlDate(mDate) & "#;"
                If AreThereRecords(mSQL) <> 0 Then mFound = True
            Else
                If DbType = "MSSQL" Then
                    If mDays <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and dateadd(day, " & mDays & ", " & mField & ") <='" & SqlDate(Now) & "';"
                    If mMonths <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and dateadd(month, " & mMonths & ", " & mField & ") <='" & SqlDate(Now) & "';"
                    If mYears <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and dateadd(year, " & mYears & ", " & mField & ") <='" & SqlDate(Now) & "';"
                End If
                If DbType = "MYSQL" Then
                    If mDays <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and date_add(" & mField & ", interval " & mDays & " day) <='" & SqlDate(Now) & "';"
                    If mMonths <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and date_add(" & mField & ", interval " & mMonths & " month) <='" & SqlDate(Now) & "';"
                    If mYears <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and date_add(" & mField & ", interval " & mYears & " year) <='" & SqlDate(Now) & "';"
                End If
                If DbType = "ACCESS" Then
                    If mDays <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and DateAdd('d', " & mDays & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                    If mMonths <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and DateAdd('m', " & mMonths & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                    If mYears <> 0 Then mSQL = "select id from samples where batchnumber='" & SqlTxt(grdAlerts(mRow, "batchnumber").ToString) & "' and project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and DateAdd('yyyy', " & mYears & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                End If
                If AreThereRecords(mSQL) <> 0 Then mFound = True
            End If
        End If
        ' Project alerts test every sample in the project, using the same date rules as the sample
        ' and batch branches.
        If grdAlerts(mRow, "alerttype").ToString = "Project" Then
            If mFixed = False Then
                If DbType = "MSSQL" Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and " & mField & ">='" & SqlDate(mDate) & "';"
                If DbType = "MYSQL" Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and " & mField & ">='" & SqlDate(mDate) & "';"
                If DbType = "ACCESS" Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and " & mField & ">=#" & SqlDate(mDate) & "#;"
                If AreThereRecords(mSQL) <> 0 Then mFound = True
            Else
                If DbType = "MSSQL" Then
                    If mDays <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and dateadd(day, " & mDays & ", " & mField & ") <='" & SqlDate(Now) & "';"
                    If mMonths <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and dateadd(month, " & mMonths & ", " & mField & ") <='" & SqlDate(Now) & "';"
                    If mYears <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and dateadd(year, " & mYears & ", " & mField & ") <='" & SqlDate(Now) & "';"
                End If
                If DbType = "MYSQL" Then
                    If mDays <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and date_add(" & mField & ", interval " & mDays & " day) <='" & SqlDate(Now) & "';"
                    If mMonths <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and date_add(" & mField & ", interval " & mMonths & " month) <='" & SqlDate(Now) & "';"
                    If mYears <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and date_add(" & mField & ", interval " & mYears & " year) <='" & SqlDate(Now) & "';"
                End If
                If DbType = "ACCESS" Then
                    If mDays <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and DateAdd('d', " & mDays & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                    If mMonths <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and DateAdd('m', " & mMonths & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                    If mYears <> 0 Then mSQL = "select id from samples where project='" & SqlTxt(grdAlerts(mRow, "project").ToString) & "' and DateAdd('yyyy', " & mYears & ", " & mField & ") <=#" & SqlDate(Now) & "#;"
                End If
                If AreThereRecords(mSQL) <> 0 Then mFound = True
            End If
        End If
        ' The query is left in txtInfo only when it found rows, so Copy hands on a search that is
        ' known to return samples.
        If mFound = True Then
            grdAlerts.Rows(mRow).Style = grdAlerts.Styles("Alert") 'sets the alert clour to red.
            txtInfo.Text = mSQL
        Else
            grdAlerts.Rows(mRow).Style = grdAlerts.Styles("OK") 'sets the OK colour to green.
            txtInfo.Text = ""
            MsgBox("There are no samples outside the alert criteria.", MsgBoxStyle.OkOnly, "Empty search")
        End If
        ' Checked is set even when nothing was found, which lets Copy proceed after any check.
        Checked = True
    End Sub
    ''' <summary>
    ''' Column captions are set by database column name, so renaming a column in the alerts table
    ''' means changing it here too.
    ''' </summary>
    Private Sub DoGrid()
        grdAlerts.Cols("id").Visible = False
        grdAlerts.Cols("userfieldindex").Visible = False
        grdAlerts.Cols("alertname").Caption = "Alert name"
        grdAlerts.Cols("alerttype").Caption = "Type"
        grdAlerts.Cols("project").Caption = "Project"
        grdAlerts.Cols("batchnumber").Caption = "Batch number"
        grdAlerts.Cols("samplenumber").Caption = "Sample number"
        grdAlerts.Cols("userfield").Caption = "User field"
        grdAlerts.Cols("alertdate").Caption = "Date"
        grdAlerts.Cols("days").Caption = "Days"
        grdAlerts.Cols("months").Caption = "Months"
        grdAlerts.Cols("years").Caption = "Years"
        grdAlerts.AutoSizeCols()
        ' Row 0 is the caption row, so the loop starts at 1. A row stays visible only when
        ' projectusers links the current user to that alert's project. The rows are hidden, not
        ' removed, so they remain in the bound table.
        For i As Integer = 1 To grdAlerts.Rows.Count - 1
            If AreThereRecords("select id from projectusers where username='" & SqlTxt(CurrentUser) & "' and project='" & SqlTxt(grdAlerts(i, "project").ToString) & "';") = False Then
                grdAlerts.Rows(i).Visible = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' The copied search is the where-clause body of the last query that found samples, returned to
    ''' the caller through AlertSearch before the form closes.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim mWhere As String
        If Checked = False Then
            MsgBox("You must Check the alerts before you can copy search results to the main screen.", MsgBoxStyle.OkOnly, "Cannot copy search!")
            Exit Sub
        End If
        ' GetRight is asked for the text length minus 29, and every query built in cmdCheck_Click
        ' begins with the 29-character prefix "select id from samples where ". What is passed on
        ' is the condition part, such as "project='X' and ...;".
        mWhere = GetRight(txtInfo.Text, Len(txtInfo.Text) - 29)
        AlertSearch = mWhere
        Me.Close()
    End Sub
    ''' <summary>
    ''' After a sort all data rows are set back to white, so earlier red or green marking is cleared
    ''' once the rows are reordered.
    ''' </summary>
    Private Sub grdAlerts_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdAlerts.AfterSort
        Dim mStyle As CellStyle
        mStyle = grdAlerts.Styles.Add("Normal")
        mStyle.BackColor = Color.White
        For i As Integer = 1 To grdAlerts.Rows.Count - 1
            grdAlerts.Rows(i).Style = grdAlerts.Styles("Normal") 'resets the row colour to white.
        Next
    End Sub
    Private Sub grdAlerts_Click(sender As Object, e As EventArgs) Handles grdAlerts.Click

    End Sub
End Class
