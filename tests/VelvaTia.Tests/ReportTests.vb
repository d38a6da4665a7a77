Imports System.Linq
Imports System.Reflection
Imports NPOI.HSSF.UserModel
Imports VelvaTia

''' <summary>
''' System reports (J34 / J8) and the supplier spreadsheet (J35 / J10-J11) through frmPreview and
''' frmImportExport on a copy of the demo template. The tests start behind the licence check: they
''' set DbType, the Access connection string and the logged-on user themselves. File dialogs and
''' message boxes are answered from a timer that ticks inside their modal loops.
''' </summary>
<Collection("VelvaTia module state")>
Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' Path of this instance's own copy of the demo database. xUnit builds a new class instance for
    ''' each test and each Theory row, so no test sees another's data.
    ''' </summary>
    Private ReadOnly dbFile As String
    ''' <summary>
    ''' A temp folder made unique by a GUID in "N" form (32 hex digits, no hyphens). It holds the
    ''' database and any exported sheet, and Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly work As String
    ''' <summary>
    ''' Texts of the message boxes AnswerDialogs has clicked, in the order they appeared. Tests
    ''' compare the whole sequence, so it is cleared between phases of a test.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Path typed into the next Save or Open dialog. A test must set it before it triggers the
    ''' dialog.
    ''' </summary>
    Private fileAnswer As String = ""
    ''' <summary>
    ''' A WinForms timer ticks only while a message loop pumps. Modal dialogs and
    ''' Application.DoEvents both pump, so it can answer dialogs opened inside code the test is
    ''' blocked on.
    ''' </summary>
    Private ReadOnly answerer As New System.Windows.Forms.Timer With {.Interval = 50}

    ''' <summary>
    ''' Copies the template, points the program's module state at the copy, seeds the rows every
    ''' test here uses, and only then starts the answering timer.
    ''' </summary>
    Public Sub New()
        Dim appDir As String = AppDomain.CurrentDomain.BaseDirectory
        work = Path.Combine(Path.GetTempPath(), "reports-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(work)
        dbFile = Path.Combine(work, "demo.mdb")
        ' File.Copy throws if the target exists. The fresh GUID folder makes that impossible.
        File.Copy(Path.Combine(appDir, "Templates", "DalritroDemo.mdb"), dbFile)
        ' These module settings are shared state. The Collection attribute keeps every class in
        ' that collection from running in parallel with this one.
        modADO.DbType = "ACCESS"
        modADO.AccessConnString = modADO.AccessConnection & dbFile & modADO.AccessPassword
        modMain.CurrentUser = "ADMIN"
        ' The report header is built from this row. Every report test expects "Velva Labs, 1 High
        ' St, Leeds".
        modADO.DoSql("insert into company (company, add1, town, contact, tel) values ('Velva Labs', '1 High St', 'Leeds', 'Ann Lee', '0113 000');", True)
        modADO.DoSql("insert into projects (projecttitle) values ('PROJ A');", True)
        ' The id comes back as text and is joined unquoted into the column copy below.
        Dim pid As String = modADO.GetField("select id from projects where projecttitle='PROJ A';", "id", "str", True)
        modADO.DoSql("insert into projectusers (username, project) values ('ADMIN', 'PROJ A');", True)
        modADO.DoSql("insert into columns (colcaption, colname, colorder, colshow, projectid) select colcaption, colname, colorder, colshow, " & pid & " from defaultcolumns;", True)
        ' BLOOD is the only sample type seeded. That makes "BLOOD" and "blood" valid in the
        ' supplier sheet and "PLASMA" invalid.
        modADO.DoSql("insert into sampletypes (sampletype) values ('BLOOD');", True)
        AddHandler answerer.Tick, AddressOf AnswerDialogs
        answerer.Start()
    End Sub

    ''' <summary>
    ''' The timer is disposed first so no tick runs during teardown. Any failure to delete the
    ''' folder is swallowed, so cleanup never fails a test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        Try
            Directory.Delete(work, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each row is one report kind and the search value it filters on. Retired and FreeSubs take no
    ''' search text.
    ''' </summary>
    <Theory>
    <InlineData("Sample", "S00000001")>
    <InlineData("Batch", "B7")>
    <InlineData("Project", "PROJ A")>
    <InlineData("Tech", "ADMIN")>
    <InlineData("Retired", "")>
    <InlineData("FreeSubs", "")>
    Public Sub EachReportPageHoldsCompanyPeriodAndRows(ByVal kind As String, ByVal search As String)
        ' The third argument is the retired flag. S00000001 stays live and S00000002 is retired,
        ' which the Retired case tells apart.
        AddSample("S00000001", "B7", 0)
        AddSample("S00000002", "B7", 1)
        modHistory.AddHistory("S00000001", "Book in", "Sample booked in.")
        modHistory.AddHistory("S00000001", "Move", "Moved to FREEZER A.")
        modHistory.AddHistory("S00000002", "Retire", "Sample retired.")
        ' Three positions in BOX 1 and only A1 filled. FreeSubs should read 3 positions, 1 used, 2
        ' free, and 67, which is two of three (66.7%) rounded.
        For Each xy As String In {"A1", "A2", "B1"}
            modADO.DoSql("insert into sublocations (location, xy, samplenumber) values ('Dalritro / BOX 1', '" & xy & "', " & If(xy = "A1", "'S00000001'", "null") & ");", True)
        Next

        ' The window runs from two days back to today, so the history written today above falls
        ' inside it.
        Dim frm As New frmPreview With {.ReportName = kind, .Search = search, .DateFrom = CStr(Today.AddDays(-2)), .DateTo = CStr(Today)}
        frm.Show()
        ' Lets Load build the report and gives the timer a chance to answer any message box.
        Application.DoEvents()
        ' An empty list means no "no records" message was raised.
        Assert.Empty(messages)
        Assert.True(frm.ppcReportPreview.Visible)
        Assert.Same(frm.C1Report1.Document, frm.ppcReportPreview.Document)
        ' Read while the form is still open.
        Dim text As String = RenderText(frm)
        frm.Close()

        Assert.Contains("Velva Labs, 1 High St, Leeds", text)
        Select Case kind
            Case "Retired"
                Assert.Contains("All retired samples", text)
                Assert.Contains("S00000002", text)
                Assert.DoesNotContain("S00000001", text)
            Case "FreeSubs"
                Assert.Contains("BOX 1" & vbTab & "3" & vbTab & "1" & vbTab & "2" & vbTab & "67", text)
            Case Else
                Assert.Contains(Format(Today.AddDays(-2), "dd/MM/yyyy") & " to " & Format(Today, "dd/MM/yyyy"), text)
                Assert.Contains("Moved to FREEZER A.", text)
                ' Splitting on vbLf leaves a trailing vbCr where lines end in CRLF, but the match
                ' is on tab-bounded cells, so that does not matter. Sample S00000001 has 2 history
                ' rows. Batch B7, project PROJ A and user ADMIN each cover all 3.
                Assert.Equal(If(kind = "Sample", 2, 3), text.Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.Contains(vbTab & "PROJ A" & vbTab) OrElse l.StartsWith("PROJ A" & vbTab)))
        End Select
    End Sub

    ''' <summary>
    ''' ShowDialog returns only when the form closes. The answerer only clicks OK on the message, so
    ''' this test relies on frmPreview closing itself when it has no records.
    ''' </summary>
    <Fact>
    Public Sub ReportWithNoRecordsSaysSoAndShowsNoPreview()
        Dim frm As New frmPreview With {.ReportName = "Sample", .Search = "S09999999", .DateFrom = CStr(Today.AddDays(-2)), .DateTo = CStr(Today)}
        frm.ShowDialog()
        Assert.Equal({"There are no records for the selected report and criteria."}, messages.ToArray)
        Assert.False(frm.ppcReportPreview.Visible)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub SupplierSheetIsExportedVerifiedAndImported()
        Dim sheet As String = Path.Combine(work, "supplier.xls")
        Dim frm As New frmImportExport
        frm.Show()
        ' fileAnswer is set before the export so the Save dialog that cmdExport_Click opens
        ' receives the sheet path.
        frm.cboProjectExport.SelectedIndex = 0
        fileAnswer = sheet
        Run(frm, "cmdExport_Click")
        Assert.Equal({"Project was successfully exported."}, messages.ToArray)

        ' the supplier fills Page 3: two good samples and one with an unknown sample type
        Dim wb As HSSFWorkbook
        ' The stream is closed before SaveWorkbook rewrites the same file.
        Using fs As New FileStream(sheet, FileMode.Open, FileAccess.Read)
            wb = New HSSFWorkbook(fs)
        End Using
        ' Zero-based row 12, column 2 is cell C13 of Page 1, where the exported project title is
        ' expected.
        Assert.Equal("PROJ A", wb.GetSheet("Page 1").GetRow(12).GetCell(2).StringCellValue)
        Dim p3 = wb.GetSheet("Page 3")
        Dim head = p3.GetRow(0)
        ' Gives the zero-based column whose header in row 0 matches the caption. LastCellNum is
        ' one past the last cell, so the range covers every column. Missing cells are skipped, and
        ' First throws if no header matches.
        Dim colOf = Function(caption As String) Enumerable.Range(0, head.LastCellNum).First(Function(c) head.GetCell(c) IsNot Nothing AndAlso head.GetCell(c).StringCellValue = caption)
        ' The lower-case "blood" checks that sample types match regardless of case, since both
        ' rows end up as BLOOD.
        Dim rows = {({"BLOOD", "B9", "EXT-1"}), ({"blood", "B9", "EXT-2"}), ({"PLASMA", "B9", "EXT-3"})}
        For r As Integer = 0 To 2
            Dim xr = p3.CreateRow(r + 1)
            xr.CreateCell(colOf("Sample type")).SetCellValue(rows(r)(0))
            xr.CreateCell(colOf("Batch number")).SetCellValue(rows(r)(1))
            xr.CreateCell(colOf("External reference")).SetCellValue(rows(r)(2))
        Next
        SaveWorkbook(wb, sheet)

        messages.Clear()
        ' Index 1 is the import tab.
        frm.TabControl1.SelectedIndex = 1
        Run(frm, "cmdFile_Click")
        Assert.Equal("PROJ A", frm.txtProject.Text)
        Assert.Equal("Import Data (3 records)", frm.gbData.Text)
        frm.txtLocation.Text = "Dalritro"
        Dim errors As String = Nothing
        ' Queued before the import so its timer is already polling when the error list opens
        ' modally inside cmdImport_Click. It copies the list text, then closes the dialog.
        OnDialog(Of frmImportErrorList)(Sub(d)
                                            errors = d.txtErrList.Text
                                            d.Close()
                                        End Sub)
        Run(frm, "cmdImport_Click")
        Assert.Contains("Invalid sample type!  PLASMA  Line 3", errors)
        ' A single bad row stops the whole file. No sample is written.
        Assert.Equal(0, modADO.AreThereRecords("select id from samples;"))

        ' the faulty row is taken out and the file imported
        p3.RemoveRow(p3.GetRow(3))
        SaveWorkbook(wb, sheet)
        Run(frm, "cmdFile_Click")
        frm.txtLocation.Text = "Dalritro"
        Run(frm, "cmdImport_Click")
        ' The answerer clicks OK on the verification message, which goes ahead with the import.
        Assert.Equal({"Verification complete." & vbNewLine & vbNewLine & "Click OK to import the data." & vbNewLine & "Click Cancel to cancel the import.", "Import was successfully completed."}, messages.ToArray)
        frm.Close()

        Dim dt As DataTable = modADO.GetDataTable("select * from samples order by samplenumber;")
        Assert.Equal({"EXT-1", "EXT-2"}, dt.Rows.Cast(Of DataRow).Select(Function(d) d("externalref").ToString).ToArray)
        Assert.Equal({"BLOOD", "BLOOD"}, dt.Rows.Cast(Of DataRow).Select(Function(d) d("sampletype").ToString).ToArray)
        Assert.All(dt.Rows.Cast(Of DataRow), Sub(d) Assert.Equal("PROJ A", d("project").ToString))
        ' The sample number is "S" plus the id padded to eight digits. For example, id 1 gives
        ' S00000001.
        Assert.Equal("S" & Format(CInt(dt.Rows(0)("id")), "00000000"), dt.Rows(0)("samplenumber").ToString)
        ' One IMPORT history row per imported sample.
        Assert.Equal(2, modADO.AreThereRecords("select id from history where actiontype='IMPORT' and project='PROJ A' and batchnumber='B9';"))
        ' the demo settings add new samples booked in, and say so in their history
        Assert.All(dt.Rows.Cast(Of DataRow), Sub(d) Assert.Equal("IN", d("bookinout").ToString))
        Assert.Equal(2, modADO.AreThereRecords("select id from history where actiontype='Book in';"))

        ' a blank line between two records is passed over, and the record after it imported
        p3.GetRow(1).GetCell(colOf("External reference")).SetCellValue("EXT-4")
        ' Row 1 now carries EXT-4, row 2 is removed and left empty, and row 3 is new with only a
        ' type and a reference. EXT-5 therefore follows a blank line and has no batch number.
        p3.RemoveRow(p3.GetRow(2))
        Dim last = p3.CreateRow(3)
        last.CreateCell(colOf("Sample type")).SetCellValue("BLOOD")
        last.CreateCell(colOf("External reference")).SetCellValue("EXT-5")
        SaveWorkbook(wb, sheet)
        ' The first form was closed, so a new one reads the file again.
        frm = New frmImportExport
        frm.Show()
        frm.TabControl1.SelectedIndex = 1
        Run(frm, "cmdFile_Click")
        frm.txtLocation.Text = "Dalritro"
        Run(frm, "cmdImport_Click")
        frm.Close()
        ' The earlier EXT-1 and EXT-2 stay. Ordering by sample number follows the ids, so the new
        ' records come after them.
        Assert.Equal({"EXT-1", "EXT-2", "EXT-4", "EXT-5"}, modADO.GetDataTable("select externalref from samples order by samplenumber;").Rows.Cast(Of DataRow).Select(Function(d) d("externalref").ToString).ToArray)
    End Sub

    ' --- helpers ---

    Private Sub AddSample(ByVal number As String, ByVal batch As String, ByVal retired As Integer)
        modADO.DoSql("insert into samples (samplenumber, location, project, batchnumber, bookinout, retired, disposed) values ('" & number & "', 'Dalritro', 'PROJ A', '" & batch & "', 'IN', " & retired & ", 0);", True)
    End Sub

    ' What frmPreview hands the report to print: its field texts and the rows of its record set.
    Private Function RenderText(ByVal frm As frmPreview) As String
        Dim sb As New System.Text.StringBuilder
        ' One line per report field text, such as the header and the date range.
        For Each f As C1.C1Report.Field In frm.C1Report1.Fields.All
            sb.AppendLine(f.Text)
        Next
        ' The record set is taken as a DataTable. Each row becomes one tab-joined line, which the
        ' row counts in the theory rely on.
        For Each r As DataRow In CType(frm.C1Report1.DataSource.Recordset, DataTable).Rows
            sb.AppendLine(String.Join(vbTab, r.ItemArray))
        Next
        Return sb.ToString
    End Function

    Private Shared Sub SaveWorkbook(ByVal wb As HSSFWorkbook, ByVal file As String)
        ' FileMode.Create truncates the file, so a shorter workbook leaves no old bytes behind.
        Using fs As New FileStream(file, FileMode.Create, FileAccess.Write)
            wb.Write(fs)
        End Using
    End Sub

    Private Shared Sub Run(ByVal frm As Form, ByVal name As String)
        ' Finds only non-public instance methods and passes the form itself as sender. DoEvents
        ' then lets the timers answer whatever the handler left open.
        frm.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Answers Mono's file dialogs with fileAnswer and message boxes with OK (recording their text).
    ''' </summary>
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        ' The list is copied first because clicking a button closes a form, which changes
        ' OpenForms while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList
            Select Case f.GetType.Name
                Case "DialogForm"
                    ' The file-name box is the one ComboBox that is not a drop-down list.
                    f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = fileAnswer
                    f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                Case "MessageBoxForm"
                    ' Reads the message box's private text field by reflection. If that field is
                    ' not there, the form caption is recorded instead.
                    Dim fld As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    messages.Add(If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                    f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' A one-shot timer that waits for a visible form of type T and hands it to answer.
    ''' </summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal answer As Action(Of T))
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 ' No such dialog yet, so it polls again on the next tick.
                                 If dlg Is Nothing Then Exit Sub
                                 ' Stopped and disposed before answer runs, so a message loop
                                 ' pumped by answer cannot fire it a second time.
                                 tmr.Stop()
                                 tmr.Dispose()
                                 answer(dlg)
                             End Sub
        tmr.Start()
    End Sub
End Class
