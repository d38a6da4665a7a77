' Shows a print preview of one of several history, sample-list or sublocation reports, chosen by
' the public ReportName field that the caller sets before the form loads. On load, LoadReport
' builds the company header text and points the report's connection at the current database. It
' then builds a query for the chosen report, fills a DataTable, loads the matching xml layout from
' the reports folder and gives the rendered document to the preview control. GetWhereUser limits
' most queries to the projects linked to the current user, HasNoData stops on an empty result, and
' a False result from LoadReport closes the form. ReportSample, ReportBatch, ReportProject,
' ReportSamples and ReportSubs each repeat one branch of LoadReport as a separate method.
Imports C1.Win.C1Preview
Public Class frmPreview
    ''' <summary>
    ''' The caller sets these before the form loads. The history reports pass DateFrom and DateTo
    ''' through CDate, so they must be parseable date strings. Search is the sample, batch, project
    ''' or technician value the query matches.
    ''' </summary>
    Public ReportName, Search, DateFrom, DateTo As String
    ''' <summary>
    ''' Starts empty because GetCompanyDetails appends to it with &amp;=, so one call per form
    ''' instance gives one copy of the header.
    ''' </summary>
    Dim CompanyDetails As String = ""
    Dim strReportsFolder As String

    Private Sub frmPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Closing from Load covers every failure path: an audit name, an empty result, or an
        ' exception caught inside LoadReport.
        If LoadReport() = False Then Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only after a report has been bound to the preview. Each branch sets SQL, and
    ''' the FreeSubs branch also fills dt. The shared tail then fetches data if needed, binds it and
    ''' shows the preview. The Finally block restores the cursor on every exit, including the early
    ''' Returns.
    ''' </summary>
    Private Function LoadReport() As Boolean
        Dim dt As DataTable = Nothing
        Dim SQL As String = ""

        Cursor = Cursors.WaitCursor
        Try
            lblHdr.Text = "System Report"
            modForms.GetForm(Me)
            ' Runs before the Select so that every branch can put CompanyDetails into its
            ' lblCompany field.
            GetCompanyDetails()
            ' Every report layout is loaded from this folder under the program directory. A
            ' missing xml file raises an exception, which the Catch below reports. Path.Combine
            ' keeps the path right on every platform; the application base is the exe's folder.
            strReportsFolder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports", "builtin") & IO.Path.DirectorySeparatorChar

            'reassign connection string to current one (for multiple datasources in report)
            C1Report1.DataSource.ConnectionString = GetConnectionString(False, False)

            'get report data
            Select Case ReportName
                ' The If makes this case match any ReportName starting with "Audit", as well as
                ' "Audit" itself. All such names stop here with a message, and no report is shown.
                Case Is = If(ReportName.StartsWith("Audit"), ReportName, "Audit")
                    MsgBox("No Audit Report")
                    Return False

                Case Is = "Sample"
                    ' Every history branch from here to Tech follows the same pattern and differs
                    ' only in the matched column, the sort order and the layout file.
                    lblHdr.Text = "Sample History Report Preview"
                    Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    ' The upper bound is the day after DateTo, so rows later on the last selected
                    ' day still fall in range. For example, DateFrom 01/03 and DateTo 05/03 query
                    ' from 1 March up to 6 March.
                    Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    ' GetWhereUser adds the current user's project filter, so history outside
                    ' those projects is left out.
                    SQL = "select * from history where samplenumber='" & SqlTxt(Search) & "' and datetime between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by datetime;"
                    With C1Report1
                        .Load(strReportsFolder & "rptSampleHistory.xml", "rptSampleHistory")
                        .Fields("lblCompany").Text = CompanyDetails
                        ' The printed period shows the dates as the user entered them, not the
                        ' extra day added to the query bound. The page header copy, lblPeriodPH,
                        ' gets the same text.
                        .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                        .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                    End With

                Case Is = "Batch"
                    lblHdr.Text = "Batch History Report Preview"
                    Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    SQL = "select * from history where batchnumber='" & SqlTxt(Search) & "' and datetime between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by samplenumber, datetime;"
                    With C1Report1
                        .Load(strReportsFolder & "rptBatchHistory.xml", "rptBatchHistory")
                        .Fields("lblCompany").Text = CompanyDetails
                        .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                        .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                    End With

                Case Is = "Project"
                    lblHdr.Text = "Project History Report Preview"
                    Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    SQL = "select * from history where project='" & SqlTxt(Search) & "' and datetime between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by batchnumber, samplenumber, datetime;"
                    With C1Report1
                        .Load(strReportsFolder & "rptProjectHistory.xml", "rptProjectHistory")
                        .Fields("lblCompany").Text = CompanyDetails
                        .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                        .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                    End With

                Case Is = "Tech"
                    lblHdr.Text = "Technician History Report Preview"
                    Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
                    SQL = "select * from history where technician='" & SqlTxt(Search) & "' and datetime between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by datetime;"
                    With C1Report1
                        .Load(strReportsFolder & "rptTechnicianHistory.xml", "rptTechnicianHistory")
                        .Fields("lblCompany").Text = CompanyDetails
                        .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                        .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                    End With

                ' These three lists share one layout and differ only in their query and filter
                ' caption. Their branch leaves lblHdr at "System Report". Only BookedOut omits
                ' GetWhereUser, so it lists booked-out samples from every project.
                Case Is = "BookedOut", "Retired", "Disposed"
                    Dim extra As String = ""
                    Select Case ReportName
                        Case Is = "BookedOut"
                            SQL = "select * from samples where bookinout='OUT' order by location, samplenumber;"
                            extra = "All samples currently booked OUT"

                        Case Is = "Retired"
                            SQL = "select * from samples where retired <> 0 and " & GetWhereUser() & " order by location, samplenumber;"
                            extra = "All retired samples"

                        Case Is = "Disposed"
                            SQL = "select * from samples where disposed <> 0 and " & GetWhereUser() & " order by location, samplenumber;"
                            extra = "All disposed samples"
                    End Select
                    With C1Report1
                        .Load(strReportsFolder & "rptSamples.xml", "rptSamples")
                        .Fields("lblCompany").Text = CompanyDetails
                        .Fields("lblFilter").Text = extra
                        .Fields("lblFilterPH").Text = extra
                    End With

                Case Is = "FreeSubs"
                    lblHdr.Text = "Sublocations Report Preview"
                    ' The query groups by location. Count(samplenumber) skips nulls, so it counts
                    ' only occupied sublocations, and EmptySubs is total minus occupied. For
                    ' example, 8 sublocations with 5 holding a sample give EmptySubs 3.
                    SQL = "SELECT location, Count(sublocations.xy) AS TotalSubs, Count(samplenumber) AS TotalSamples, " & _
                                "Count(xy)-Count(samplenumber) AS EmptySubs " & _
                                "FROM sublocations " & _
                                "GROUP BY location, location " & _
                                "ORDER BY location;"
                    ' The query runs here rather than at the shared tail because the rows must be
                    ' changed before binding. Because dt is already set, the fetch after the
                    ' Select is skipped.
                    dt = GetDataTable(SQL)
                    Dim percEmpty As DataColumn = New DataColumn("PercentEmpty", Type.GetType("System.Int32"))
                    dt.Columns.Add(percEmpty)
                    For Each dr As DataRow In dt.Rows
                        ' Dividing with / gives a Double, and assigning it to an Integer rounds to
                        ' the nearest value, with halves going to the even number. For example, 3
                        ' empty of 8 gives 37.5, stored as 38. A TotalSubs of 0 gives a non-finite
                        ' quotient, and converting that throws, which the Catch reports.
                        Dim i As Integer = dr("EmptySubs") / dr("TotalSubs") * 100
                        ' Keeps the location text from the 12th character on. A location shorter
                        ' than 11 characters throws here.
                        dr("location") = dr("location").ToString.Substring(11)
                        dr("PercentEmpty") = i
                    Next

                    With C1Report1
                        .Load(strReportsFolder & "rptSubLocations.xml", "rptSubLocations")
                        .Fields("lblCompany").Text = CompanyDetails
                    End With
            End Select

            ' Every branch except FreeSubs leaves dt as Nothing, so its SQL runs here.
            If IsNothing(dt) Then dt = GetDataTable(SQL)
            ' HasNoData shows its own message, so this path returns False without showing a second
            ' one.
            If HasNoData(dt) Then Return False

            'set the datasource for the report and update the control and print preview
            C1Report1.DataSource.Recordset = dt
            ppcReportPreview.Document = C1Report1.Document
            ppcReportPreview.Visible = True
            Return True

        Catch ex As Exception
            ' Shows the full exception text, including a missing layout file or field name.
            ' Returning False then closes the form through the Load handler.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "System Error - LoadReport()")
            Return False

        Finally
            ' Clears only this local reference. The report keeps its own Recordset reference.
            dt = Nothing
            Cursor = Cursors.Default

        End Try
    End Function

    ''' <summary>
    ''' Builds a single header text in the form "Company, Add1, Add2, Add3, town, county, postcode",
    ''' then a Contact line and a Tel line. Without a company row, it uses a placeholder sentence
    ''' instead.
    ''' </summary>
    Private Sub GetCompanyDetails()
        Dim dr As DataRow = GetDataRow("select * from company;", False)
        If Not IsNothing(dr) Then
            CompanyDetails &= dr.Item("Company").ToString & ", "
            CompanyDetails &= dr.Item("Add1").ToString & ", "
            CompanyDetails &= dr.Item("Add2").ToString & ", "
            CompanyDetails &= dr.Item("Add3").ToString & ", "
            CompanyDetails &= dr.Item("town").ToString & ", "
            CompanyDetails &= dr.Item("county").ToString & ", "
            CompanyDetails &= dr.Item("postcode").ToString & vbNewLine
            CompanyDetails &= "Contact: " & dr("Contact").ToString & vbNewLine
            CompanyDetails &= "Tel: " & dr.Item("tel").ToString
            dr = Nothing
            ' Each pass of Replace halves a run of empty fields. For example, with Add2 and Add3
            ' blank, "Co, Add1, , , Town" becomes "Co, Add1, , Town" and then "Co, Add1, Town".
            ' Ten passes cover every run that the seven comma-joined fields can produce.
            For i = 1 To 10
                CompanyDetails = Replace(CompanyDetails, ", , ", ", ")
            Next
        Else
            CompanyDetails = "(Company details have not been set up.)"
        End If
    End Sub

    ''' <summary>
    ''' Expects a non-null table. When it has no rows, it tells the user, cancels the report and
    ''' returns True, leaving the caller to stop.
    ''' </summary>
    Private Function HasNoData(ByVal dt As DataTable) As Boolean
        If dt.Rows.Count = 0 Then
            MsgBox("There are no records for the selected report and criteria.", MsgBoxStyle.Information, "Reporting")
            ' Setting Cancel on the report control stops the empty report from being rendered.
            C1Report1.Cancel = True
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This method matches LoadReport's Sample branch, but brackets the datetime column name and
    ''' fetches data before loading the layout. It does not set the preview's Visible. When an
    ''' exception is caught, no Return runs, so the function gives the Boolean default, False.
    ''' </summary>
    Private Function ReportSample() As Boolean
        Try
            lblHdr.Text = "Sample History Report Preview"
            Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
            Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
            Dim SQL As String = "select * from history where samplenumber='" & SqlTxt(Search) & "' and [datetime] between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by [datetime];"
            Dim dt As DataTable = GetDataTable(SQL)
            If HasNoData(dt) Then Return False
            With C1Report1
                .Load(strReportsFolder & "rptSampleHistory.xml", "rptSampleHistory")
                .Fields("lblCompany").Text = CompanyDetails
                .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
                .DataSource.Recordset = dt
                ppcReportPreview.Document = .Document
            End With
            Return True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "System Error - ReportSample()")
        End Try
    End Function

    ''' <summary>
    ''' This method matches LoadReport's Batch branch, except that on an empty result it closes the
    ''' form itself rather than returning a flag.
    ''' </summary>
    Private Sub ReportBatch()
        lblHdr.Text = "Batch History Report Preview"
        Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
        Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
        Dim SQL As String = "select * from history where batchnumber='" & SqlTxt(Search) & "' and [datetime] between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by samplenumber, [datetime];"
        Dim dt As DataTable = GetDataTable(SQL)
        If HasNoData(dt) Then
            Me.Close()
            Exit Sub
        End If
        With C1Report1
            .Load(strReportsFolder & "rptBatchHistory.xml", "rptBatchHistory")
            .Fields("lblCompany").Text = CompanyDetails
            .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
            .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
            .DataSource.Recordset = dt
            ppcReportPreview.Document = .Document
        End With
        dt = Nothing
    End Sub

    ''' <summary>
    ''' This method matches LoadReport's Project branch and, like ReportBatch, closes the form
    ''' itself when no rows come back.
    ''' </summary>
    Private Sub ReportProject()
        lblHdr.Text = "Project History Report Preview"
        Dim strDateFrom As String = ConvertDBDate(CDate(DateFrom), CStr(Date.MinValue), "yyyy/MM/dd", True)
        Dim strDateTo As String = ConvertDBDate(CDate(DateTo).AddDays(1), CStr(Date.MinValue), "yyyy/MM/dd", True)
        Dim SQL As String = "select * from history where project='" & SqlTxt(Search) & "' and [datetime] between " & strDateFrom & " and " & strDateTo & " and " & GetWhereUser() & " order by batchnumber, samplenumber, [datetime];"
        Dim dt As DataTable = GetDataTable(SQL)
        If HasNoData(dt) Then
            Me.Close()
            Exit Sub
        End If
        With C1Report1
            .Load(strReportsFolder & "rptProjectHistory.xml", "rptProjectHistory")
            .Fields("lblCompany").Text = CompanyDetails
            .Fields("lblPeriod").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
            .Fields("lblPeriodPH").Text = Format(CDate(DateFrom), "dd/MM/yyyy") & " to " & Format(CDate(DateTo), "dd/MM/yyyy")
            .DataSource.Recordset = dt
            ppcReportPreview.Document = .Document
        End With
        dt = Nothing
    End Sub

    Private Sub ReportTech()
    End Sub

    ''' <summary>
    ''' This method matches LoadReport's BookedOut, Retired and Disposed branch. A ReportName
    ''' outside those three leaves SQL empty before GetDataTable runs.
    ''' </summary>
    Private Sub ReportSamples()
        Dim SQL As String = ""
        Dim extra As String = ""
        Select Case ReportName
            Case Is = "BookedOut"
                SQL = "select * from samples where bookinout='OUT' order by location, samplenumber;"
                extra = "All samples currently booked OUT"

            Case Is = "Retired"
                SQL = "select * from samples where retired <> 0 and " & GetWhereUser() & " order by location, samplenumber;"
                extra = "All retired samples"

            Case Is = "Disposed"
                SQL = "select * from samples where disposed <> 0 and " & GetWhereUser() & " order by location, samplenumber;"
                extra = "All disposed samples"
        End Select
        Dim dt As DataTable = GetDataTable(SQL)
        If HasNoData(dt) Then Close() : Exit Sub
        With C1Report1
            .Load(strReportsFolder & "rptSamples.xml", "rptSamples")
            .Fields("lblCompany").Text = CompanyDetails
            .Fields("lblFilter").Text = extra
            .Fields("lblFilterPH").Text = extra
            .DataSource.Recordset = dt
            ppcReportPreview.Document = .Document
        End With
        dt = Nothing
    End Sub

    Private Sub ReportAudit()
        Dim SQL As String = ""

        'the no. of exceptions extra info is still being appended to the report name when this form is called
        If InStr(Search, "Exceptions") > 0 Then
            ' Removes the last 11 characters of Search, so that only its leading part is used as
            ' the auditid.
            Search = Strings.Left(Search, Len(Search) - 11)
            ' Only the ACCESS form brackets the exception column name. Any other DbType value
            ' matches none of these three lines and leaves SQL empty.
            If DbType = "ACCESS" Then SQL = "select * from auditdata where ([exception]<>'OK' or isnull([exception])) and auditid=" & SqlTxt(Search) & " order by samplenumber;"
            If DbType = "MSSQL" Then SQL = "select * from auditdata where (exception<>'OK' or isnull(exception)) and auditid=" & SqlTxt(Search) & " order by samplenumber;"
            If DbType = "MYSQL" Then SQL = "select * from auditdata where (exception<>'OK' or isnull(exception)) and auditid=" & SqlTxt(Search) & " order by samplenumber;"
        Else
            SQL = "select * from auditdata where auditid=" & SqlTxt(Search) & " order by samplenumber;"
        End If
    End Sub

    Private Sub ReportSubs()
        Try
            lblHdr.Text = "Sublocations Report Preview"
            Dim SQL As String = "SELECT location, Count(sublocations.xy) AS TotalSubs, Count(samplenumber) AS TotalSamples, " & _
                        "Count(xy)-Count(samplenumber) AS EmptySubs " & _
                        "FROM sublocations " & _
                        "GROUP BY location, location " & _
                        "ORDER BY location;"
            Dim dt As DataTable = GetDataTable(SQL)
            If HasNoData(dt) Then
                Me.Close()
                Exit Sub
            End If

            Dim percEmpty As DataColumn = New DataColumn("PercentEmpty", Type.GetType("System.Int32"))
            dt.Columns.Add(percEmpty)
            For Each dr As DataRow In dt.Rows
                Dim i As Integer = dr("EmptySubs") / dr("TotalSubs") * 100
                dr("location") = dr("location").ToString.Substring(11)
                dr("PercentEmpty") = i
            Next

            With C1Report1
                .Load(strReportsFolder & "rptSubLocations.xml", "rptSubLocations")
                .Fields("lblCompany").Text = CompanyDetails
                .DataSource.Recordset = dt
                ppcReportPreview.Document = .Document
            End With
            dt = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "System Error - ReportSubs()")
        End Try
    End Sub

    ''' <summary>
    ''' Returns a SQL condition on the project column that is built from the current user's
    ''' projectusers rows. A user with no rows gets "project=''", which only matches rows with an
    ''' empty project. The return value is set by assigning to the function name.
    ''' </summary>
    Private Function GetWhereUser() As String
        Dim strUsers As String = ""
        Dim dt As DataTable = Nothing
        If AreThereRecords("select id from projectusers where username='" & SqlTxt(CurrentUser) & "';") = 0 Then
            GetWhereUser = "project=''"
        Else
            dt = GetDataTable("select * from projectusers where username='" & SqlTxt(CurrentUser) & "';")
            strUsers = "(project="
            For Each dr As DataRow In dt.Rows
                strUsers &= "'" & SqlTxt(dr.Item("project").ToString) & "' or project="
            Next
            ' Cuts the trailing " or project=", which is 12 characters, and closes the bracket.
            ' For example, projects A and B build "(project='A' or project='B' or project=", and
            ' this line turns that into "(project='A' or project='B')".
            strUsers = GetLeft(strUsers, Len(strUsers) - 12) & ")"
            GetWhereUser = strUsers
        End If
        dt = Nothing
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
