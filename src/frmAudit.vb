' Manages stock audits. It lists audits by description, shows the selected audit's scanned records
' in grdSamples, and reconciles scanned locations against the sample database (cmdVerify). It then
' closes the audit by writing history and releasing locks. The selected audit is known only by its
' description text in lstAudits, so every action looks up the audit id again from that text. Load
' runs GetAudits, which selects the first audit, and that selection drives GetAuditData to fill
' the grid. Verify and the manual menu actions write to auditdata and then reload the grid, and
' CloseAudit reads the reloaded exception column to decide whether closing is allowed.
Imports C1.Win.C1FlexGrid
Public Class frmAudit

    Private Sub frmAudit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GetForm receives the form itself before any data is loaded.
        GetForm(Me)

        GetAudits()

    End Sub

    ''' <summary>
    ''' Opens the new-audit dialog modally. The list is rebuilt only after the dialog closes, so a
    ''' newly created audit appears, and the selection resets to the first audit.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim f As New frmNewAudit
        f.ShowDialog()
        GetAudits()
    End Sub
    ''' <summary>
    ''' Rebuilds the audit list in description order and selects the first entry. Changing the
    ''' selection raises SelectedIndexChanged, which loads the grid through GetAuditData.
    ''' </summary>
    Private Sub GetAudits()
        ' The grid is cleared first so that an empty audit list leaves no stale rows from a
        ' previous audit.
        grdSamples.Clear()
        lstAudits.Items.Clear()

        Dim tb As DataTable
        Dim row As DataRow
        tb = GetDataTable("select description from audits order by description;")
        For Each row In tb.Rows

            lstAudits.Items.Add(row("description"))

        Next
        tb = Nothing

        Try
            ' When there are no audits, setting index 0 throws and the empty Catch swallows it.
            ' The list then stays unselected and the grid stays empty.
            lstAudits.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        CloseAudit()

    End Sub
    ''' <summary>
    ''' Closing happens in a fixed order. The audit's status and lock setting are read first, then
    ''' every grid row must show OK, then history is written and locks are removed per auditdata
    ''' row, and only at the end is status set to Closed. If a step exits early, the audit stays
    ''' open.
    ''' </summary>
    Private Sub CloseAudit()

        Dim auditid As Long = GetField("select id from audits where description='" & SqlTxt(lstAudits.Text) & "';", "id", "lng", False)
        Dim row As DataRow = GetDataRow("select * from audits where id=" & auditid & ";", False)
        ' The lock setting is read before the row is released, because the loop below needs it for
        ' every sample.
        Dim locksamples As Boolean = row.Item("locksamples")
        ' A closed audit has had its history written and its locks released already.
        If row.Item("status").ToString = "Closed" Then
            MsgBox("This audit is already closed.", MsgBoxStyle.OkOnly, "Cannot close audit!")
            Exit Sub
        End If
        Dim t As DataTable
        Dim nextrow As DataRow
        Dim aa As String = row.Item("description")
        row = Nothing
        Dim m As String = ""


        Dim anyunresolvedexceptions As Boolean = False

        ' The loop starts at 1 because row 0 of the grid is its header row. The check uses the
        ' grid as last loaded, not a fresh query, so it reflects the most recent GetAuditData or
        ' Verify.
        For i = 1 To grdSamples.Rows.Count - 1

            ' Any value other than exactly "OK" blocks closing. This includes the messages Verify
            ' writes and an exception that was never set by Verify.
            If grdSamples(i, "exception").ToString <> "OK" Then
                anyunresolvedexceptions = True
            End If

        Next

        If anyunresolvedexceptions = True Then
            MsgBox("There are unresolved exceptions within this audit." & vbCrLf & _
                    "All exceptions must be resolved before you can close an audit.", MsgBoxStyle.OkOnly, "Cannot close audit!")
            Exit Sub
        End If

        ' History and lock removal run over every auditdata row of the audit, including rows whose
        ' checkinfo is "Not scanned".
        t = GetDataTable("select * from auditdata where auditid=" & auditid & ";")
        pb.Visible = True
        ' The progress bar's range equals the number of auditdata rows, with one step per row.
        ' With zero rows the loop is skipped and only the status update runs.
        pb.Maximum = t.Rows.Count()
        pb.Value = 0
        For Each nextrow In t.Rows

            ' For example, a row with technician "T1" and location "A1" produces a history text
            ' whose last two lines are "Technician T1" and "Location set to A1".
            m = "Audit transaction" & vbCrLf & _
                "Description " & aa & vbCrLf & _
                "Technician " & nextrow.Item("technician") & vbCrLf & _
                "Date " & nextrow.Item("datetime") & vbCrLf & _
                "Location set to " & nextrow.Item("location")

            AddHistory(nextrow("samplenumber"), "Audit closed ", m, "", "")

            ' Locks are released only for audits created with locksamples set. The three branches
            ' differ only in the Access "delete *" form.
            If locksamples = True Then
                If DbType = "MSSQL" Then
                    DoSql("delete from locks where lockinfo='" & SqlTxt(nextrow("samplenumber").ToString) & "';", False)
                End If
                If DbType = "MYSQL" Then
                    DoSql("delete from locks where lockinfo='" & SqlTxt(nextrow("samplenumber").ToString) & "';", False)
                End If
                If DbType = "ACCESS" Then
                    DoSql("delete * from locks where lockinfo='" & SqlTxt(nextrow("samplenumber").ToString) & "';", False)
                End If

            End If

            pb.Value = pb.Value + 1

        Next

        ' The audit is no longer offered for sending to the portable (lblLocations lists open ones).
        DoParamSql("update audits set status='Closed' where id=@p0;", CInt(auditid))

        pb.Visible = False

    End Sub

    ''' <summary>
    ''' Every change of the selected audit reloads the grid, including the change made by GetAudits.
    ''' </summary>
    Private Sub lstAudits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAudits.SelectedIndexChanged
        GetAuditData()

    End Sub
    ''' <summary>
    ''' Binds the selected audit's auditdata rows, ordered by id, to the grid and renames the
    ''' visible columns. With no audit selected it exits after clearing, leaving an empty grid.
    ''' </summary>
    Private Sub GetAuditData()
        grdSamples.Clear()

        If lstAudits.Text = "" Then Exit Sub


        Dim auditid As Long = GetField("select id from audits where description='" & SqlTxt(lstAudits.Text) & "';", "id", "lng", False)

        Dim sql As String = ""
        If DbType = "MSSQL" Then
            sql = "select id, samplenumber, Location, scanlocation, datetime, Technician, checkinfo, Exception from auditdata where auditid=" & auditid & " order by id;"
        End If

        If DbType = "MYSQL" Then
            sql = "select id, samplenumber, Location, scanlocation, datetime, Technician, checkinfo, Exception from auditdata where auditid=" & auditid & " order by id;"
        End If

        If DbType = "ACCESS" Then
            ' The Access form brackets each column name. The other two database types use the same
            ' unbracketed list.
            sql = "select [id], [samplenumber], [Location], [scanlocation], [datetime], [Technician], [checkinfo], [Exception] from auditdata where auditid=" & auditid & " order by id;"

        End If

        Dim t As DataTable = GetDataTable(sql)


        grdSamples.DataSource = t
        t = Nothing


        ' The id column is hidden but stays in the grid, because the context-menu actions and
        ' CloseAudit read grdSamples(r, "id") to address auditdata rows.
        grdSamples.Cols("id").Visible = False

        grdSamples.Cols("samplenumber").Caption = "Sample number"
        grdSamples.Cols("location").Caption = "Database location"
        grdSamples.Cols("scanlocation").Caption = "Scanned location"
        grdSamples.Cols("datetime").Caption = "Date"
        grdSamples.Cols("checkinfo").Caption = "Status"
        grdSamples.Cols("technician").Caption = "Technician"

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prints the grid fitted to the page in landscape on the report printer stored in settings,
    ''' with the audit description in the title and the print time in the details.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim title As String = "Audit list - " & lstAudits.Text
        Dim details As String = "Printed on " & Now()
        Dim objPrintParameters As C1.Win.C1FlexGrid.GridPrinter = grdSamples.PrintParameters

        Dim printer As String = GetReg("Settings", "ReportPrinter", "x")
        ' Both an empty value and the "x" passed to GetReg count as no printer configured, and in
        ' that case nothing is printed.
        If printer = "" Or printer = "x" Then
            MsgBox("There is no default Report Printer setup." & vbCrLf & _
                        "Please set the Default Report Printer in the system settings.", MsgBoxStyle.OkOnly, "Unable to generate report!")
            Exit Sub
        End If

        With objPrintParameters
            .PrintDocument.PrinterSettings.PrinterName = printer
            .PrintDocument.DefaultPageSettings.Landscape = True


        End With

        grdSamples.PrintGrid("Audit Report", C1.Win.C1FlexGrid.PrintGridFlags.FitToPage, title, details)

    End Sub

    ''' <summary>
    ''' Reloads the grid only. The audit list is not rebuilt, so audits added elsewhere do not
    ''' appear here.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        GetAuditData()

    End Sub

    Private Sub AuditMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AuditMenu.Opening

        If grdSamples.Rows.Count = 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Works out an exception value for each scanned auditdata row of the selected audit, moving
    ''' samples in the samples table where the scanned location is accepted, and then reloads the
    ''' grid. Rows whose checkinfo is "Not scanned" are skipped, so their exception keeps its
    ''' previous value.
    ''' </summary>
    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerify.Click

        Dim auditid As Long = GetField("select id from audits where description='" & SqlTxt(lstAudits.Text) & "';", "id", "lng", False)
        Dim t As DataTable = GetDataTable("select * from auditdata where auditid=" & auditid & ";")
        Dim row As DataRow
        Dim locksamples As Boolean
        Dim description As String
        Dim newlocation As Long
        Dim exceptions As String = ""

        ' locksamples and description are read here but are not used by the loop below.
        row = GetDataRow("select * from audits where id=" & auditid & ";", False)
        locksamples = row.Item("locksamples")
        description = row.Item("description")
        row = Nothing

        pbar.Maximum = t.Rows.Count
        pbar.Value = 0
        pbar.Visible = True
        For Each r As DataRow In t.Rows
            If r("checkinfo") <> "Not scanned" Then
                ' The stored database location is compared to the scanned location. For example,
                ' location "A1" with scanlocation "B2" gets "Location mismatch", and the samples
                ' table is left unchanged.
                If r("location").ToString <> r("scanlocation") Then
                    'LOCATION MISMATCH - the package was moved from its original database location
                    If DbType = "MSSQL" Then
                        DoSql("update auditdata set exception='Location mismatch' where id=" & r("id") & ";", False)
                    End If
                    If DbType = "MYSQL" Then
                        DoSql("update auditdata set exception='Location mismatch' where id=" & r("id") & ";", False)
                    End If
                    If DbType = "ACCESS" Then
                        DoSql("update auditdata set [exception]='Location mismatch' where id=" & r("id") & ";", False)
                    End If

                Else
                    ' The locations agree here, so the next question is whether the sample is
                    ' marked disposed. If it is, it gets an exception rather than being moved.
                    If AreThereRecords("select id from samples where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "' and disposed <> 0;") > 0 Then
                        'SAMPLE PREVIOUSLY DISPOSED
                        If DbType = "MSSQL" Then
                            DoSql("update auditdata set exception='This sample has been disposed' where id=" & r("id") & ";", False)
                        End If
                        If DbType = "MYSQL" Then
                            DoSql("update auditdata set exception='This sample has been disposed' where id=" & r("id") & ";", False)
                        End If
                        If DbType = "ACCESS" Then
                            DoSql("update auditdata set [exception]='This sample has been disposed' where id=" & r("id") & ";", False)
                        End If
                    Else
                        'SAMPLE DATABASE LOCATION NOT OCCUPIED FOR THIS SAMPLE
                        If AreThereRecords("select location from samples where location='" & SqlTxt(r("location").ToString) & "' and samplenumber='" & SqlTxt(r("samplenumber").ToString) & "';") = 0 Then
                            ' Only MSSQL and MYSQL check the location type. Under ACCESS the
                            ' sample is moved to the location without assigning a sublocation.
                            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                                If GetField("select locationtype from locations where longlocation='" & SqlTxt(r("location").ToString) & "';", "locationtype", "int", False) = 7 Then
                                    'SUBLOCATION ITEM
                                    newlocation = getNextFreeSubLocation(r("location"))
                                    ' A return value of 0 is treated as no free sublocation. In
                                    ' that case the row gets an exception and the sample is not
                                    ' moved.
                                    If newlocation = 0 Then

                                        If DbType = "MSSQL" Then
                                            DoSql("update auditdata set exception='No free sub location in this location' where id=" & r("id") & ";", False)
                                        End If
                                        If DbType = "MYSQL" Then
                                            DoSql("update auditdata set exception='No free sub location in this location' where id=" & r("id") & ";", False)
                                        End If
                                        If DbType = "ACCESS" Then
                                            DoSql("update auditdata set [exception]='No free sub location in this location' where id=" & r("id") & ";", False)
                                        End If
                                    Else
                                        'VALID SUB LOCATION FOUND - so move the sample here and reconcile the two databases
                                        DoSql("update sublocations set samplenumber=null where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "';", False)
                                        DoSql("update sublocations set samplenumber='" & SqlTxt(r("samplenumber").ToString) & "' where id=" & newlocation & ";", False)
                                        ' The sample takes the xy value of the chosen sublocation
                                        ' as its sublocation text, along with the audited
                                        ' location.
                                        DoSql("update samples set location='" & SqlTxt(r("location").ToString) & "', sublocation='" & GetField("select xy from sublocations where id=" & newlocation & ";", "xy", "str", False) & "' where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "';", False)
                                        If DbType = "MSSQL" Then
                                            DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                                        End If
                                        If DbType = "MYSQL" Then
                                            DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                                        End If
                                        If DbType = "ACCESS" Then
                                            DoSql("update auditdata set [exception]='OK' where id=" & r("id") & ";", False)
                                        End If

                                    End If

                                Else
                                    DoSql("update samples set location='" & SqlTxt(r("location").ToString) & "' where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "';", False)

                                    If DbType = "MSSQL" Then
                                        DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                                    End If
                                    If DbType = "MYSQL" Then
                                        DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                                    End If
                                    If DbType = "ACCESS" Then
                                        DoSql("update auditdata set [exception]='OK' where id=" & r("id") & ";", False)
                                    End If

                                End If
                            Else
                                DoSql("update samples set location='" & SqlTxt(r("location").ToString) & "' where samplenumber='" & SqlTxt(r("samplenumber").ToString) & "';", False)

                                If DbType = "MSSQL" Then
                                    DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                                End If
                                If DbType = "MYSQL" Then
                                    DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                                End If
                                If DbType = "ACCESS" Then
                                    DoSql("update auditdata set [exception]='OK' where id=" & r("id") & ";", False)
                                End If


                            End If

                        Else
                            ' The samples table already has this sample at this location, so no
                            ' move is needed.
                            If DbType = "MSSQL" Then
                                DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                            End If
                            If DbType = "MYSQL" Then
                                DoSql("update auditdata set exception='OK' where id=" & r("id") & ";", False)
                            End If
                            If DbType = "ACCESS" Then
                                DoSql("update auditdata set [exception]='OK' where id=" & r("id") & ";", False)
                            End If

                        End If

                    End If

                End If


            End If
            pbar.Value = pbar.Value + 1

        Next

        ' The grid is reloaded once after the loop, so the exception values written above appear
        ' only when every row has been processed.
        GetAuditData()

        pbar.Visible = False

    End Sub

    ''' <summary>
    ''' Deletes the selected auditdata row, releases its lock if the audit locks samples, and
    ''' records the removal in the sample's history.
    ''' </summary>
    Private Sub RemoveFromAuditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveFromAuditToolStripMenuItem.Click
        Dim r = grdSamples.Row

        ' Row -1 means no grid row is selected.
        If r = -1 Then
            Exit Sub
        End If

        If MsgBox("Are you sure you want to remove this record from the audit?", MsgBoxStyle.YesNo, "Remove audit record?") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim auditid As Long
        Try
            ' The audit id is fetched before the delete, because afterwards the auditdata row no
            ' longer exists to look it up. If the lookup throws, nothing is changed.
            auditid = GetField("select auditid from auditdata where id=" & grdSamples(r, "id").ToString & ";", "auditid", "lng", False)
        Catch ex As Exception
            Exit Sub
        End Try

        If DbType = "MSSQL" Then
            DoSql("delete from auditdata where id=" & grdSamples(r, "id").ToString & ";", False)
        End If

        If DbType = "MYSQL" Then
            DoSql("delete from auditdata where id=" & grdSamples(r, "id").ToString & ";", False)
        End If

        If DbType = "ACCESS" Then
            DoSql("delete * from auditdata where id=" & grdSamples(r, "id").ToString & ";", False)
        End If


        If GetField("select locksamples from audits where id=" & auditid & ";", "locksamples", "bln", False) = True Then
            If DbType = "MSSQL" Then
                DoSql("delete from locks where lockinfo='" & SqlTxt(Convert.ToString(grdSamples(r, "samplenumber"))) & "';", False)
            End If
            If DbType = "MYSQL" Then
                DoSql("delete from locks where lockinfo='" & SqlTxt(Convert.ToString(grdSamples(r, "samplenumber"))) & "';", False)
            End If
            If DbType = "ACCESS" Then
                DoSql("delete * from locks where lockinfo='" & SqlTxt(Convert.ToString(grdSamples(r, "samplenumber"))) & "';", False)
            End If

        End If

        ' Sample number and description are still read from the grid here, because the grid is
        ' reloaded only afterwards.
        Dim auditdescription As String = GetField("select description from audits where id=" & auditid & ";", "description", "str", False)

        AddHistory(grdSamples(r, "samplenumber"), "Audit process", "Sample removed from audit " & auditdescription, "", "")

        GetAuditData()

        ' The same row index is reselected after the reload. When the removed row was the last
        ' one, the index may be out of range, and the empty Catch ignores that.
        Try
            grdSamples.Row = r
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Accepts the scanned location as correct by copying scanlocation into location for this
    ''' auditdata row and clearing its exception. The samples table itself is not updated here.
    ''' </summary>
    Private Sub ChoosePortableLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChoosePortableLocationToolStripMenuItem.Click

        Dim r = grdSamples.Row

        If r = -1 Then
            Exit Sub
        End If

        If MsgBox("This action will write a permanent history record of the transaction!" & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.YesNo, "Manually update record?") = MsgBoxResult.No Then
            Exit Sub
        End If

        If DbType = "MSSQL" Then
            DoSql("update auditdata set location=scanlocation, exception=null where id=" & grdSamples(r, "id") & ";", False)
        End If
        If DbType = "MYSQL" Then
            DoSql("update auditdata set location=scanlocation, exception=null where id=" & grdSamples(r, "id") & ";", False)
        End If

        If DbType = "ACCESS" Then
            DoSql("update auditdata set location=scanlocation, [exception]=null where id=" & grdSamples(r, "id") & ";", False)
        End If

        ' The grid is updated in place so the history text below can read the new values. The
        ' reload at the end replaces them with what is stored.
        grdSamples(r, "location") = grdSamples(r, "scanlocation")
        ' The stored exception becomes null and is no longer "OK", so CloseAudit treats the row as
        ' unresolved until Verify marks it OK.
        grdSamples(r, "exception") = ""

        ' The audit id can be looked up again here because the auditdata row still exists; only
        ' its location columns changed.
        Dim auditid As Long = GetField("select auditid from auditdata where id=" & grdSamples(r, "id").ToString & ";", "auditid", "lng", False)
        Dim auditdescription As String = GetField("select description from audits where id=" & auditid & ";", "description", "str", False)

        AddHistory(grdSamples(r, "samplenumber"), "Audit process", "Sample manually moved to " & grdSamples(r, "scanlocation") & " in Audit " & auditdescription, "", "")

        GetAuditData()


    End Sub

    ''' <summary>
    ''' The opposite of the portable choice: scanlocation is overwritten with the database location
    ''' and the exception is cleared. After this the two values match, so the next Verify takes the
    ''' equal-locations path for this row.
    ''' </summary>
    Private Sub ChooseDatabaseLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChooseDatabaseLocationToolStripMenuItem.Click

        Dim r = grdSamples.Row

        If r = -1 Then
            Exit Sub
        End If

        If MsgBox("This action will write a permanent history record of the transaction!" & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.YesNo, "Manually update record?") = MsgBoxResult.No Then
            Exit Sub
        End If

        If DbType = "MSSQL" Then
            DoSql("update auditdata set scanlocation=location, exception=null where id=" & grdSamples(r, "id") & ";", False)
        End If

        If DbType = "MYSQL" Then
            DoSql("update auditdata set scanlocation=location, exception=null where id=" & grdSamples(r, "id") & ";", False)
        End If

        If DbType = "ACCESS" Then
            DoSql("update auditdata set scanlocation=location, [exception]=null where id=" & grdSamples(r, "id") & ";", False)
        End If

        grdSamples(r, "scanlocation") = grdSamples(r, "location")
        grdSamples(r, "exception") = ""

        Dim auditid As Long = GetField("select auditid from auditdata where id=" & grdSamples(r, "id").ToString & ";", "auditid", "lng", False)
        Dim auditdescription As String = GetField("select description from audits where id=" & auditid & ";", "description", "str", False)

        ' scanlocation already equals the database location at this point, so the history records
        ' the location the sample keeps.
        AddHistory(grdSamples(r, "samplenumber"), "Audit process", "Sample manually moved to " & grdSamples(r, "scanlocation") & " in Audit " & auditdescription, "", "")


        GetAuditData()


    End Sub

    ''' <summary>
    ''' Opens the simulator form modally. The grid is not reloaded when it closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New frmSimulator
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Enables the portable-location menu item only for rows that were scanned, because copying
    ''' scanlocation from an unscanned row would overwrite the database location. Any failure to
    ''' read the row, such as no selection, is swallowed, and the item keeps its previous state.
    ''' </summary>
    Private Sub grdSamples_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdSamples.AfterSelChange
        Try
            'disable use of scanlocation when nothing was scanned in 
            Dim thisrow As Integer = grdSamples.Row
            Dim cstatus As String = grdSamples(thisrow, "checkinfo").ToString
            ' The comparison is lowercase here, so checkinfo matches "not scanned" regardless of
            ' case.
            If cstatus.ToLower = "not scanned" Then
                ChoosePortableLocationToolStripMenuItem.Enabled = False
            Else
                ChoosePortableLocationToolStripMenuItem.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
