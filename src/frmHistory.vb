' Shows the history rows of one sample in a grid, and lets the user print them, step to the parent
' sample's history, or open a sample named in a history entry for editing. SampleID must be set
' before the form loads, because Load builds the query from it. GetReport fills the grid, then
' DoGrid captions and sizes the columns it returns. SampleID is the shared state: following the
' parent replaces it, so later reloads and the printed header use the parent's number.
Option Explicit On 

Public Class frmHistory

    Public SampleID As String

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetForm(Me)

        GetReport()

    End Sub

    ''' <summary>
    ''' Builds one select per DbType for SampleID's history rows in id order, and only Access
    ''' brackets the datetime column name. If DbType matches none of the three, the query text stays
    ''' empty.
    ''' </summary>
    Private Sub GetReport()

        Dim tmp As String
        Dim rs As DataTable

        grdHistory.Clear()

        tmp = ""

        If DbType = "ACCESS" Then

            tmp = "select ID, SampleNumber, ActionType, SampleAction, Technician, [datetime] from history " & _
                "where samplenumber='" & SqlTxt(SampleID) & "' order by id;"

        End If

        If DbType = "MSSQL" Then

            tmp = "select ID, SampleNumber, ActionType, SampleAction, Technician, datetime from history " & _
                "where samplenumber='" & SqlTxt(SampleID) & "' order by id;"

        End If

        If DbType = "MYSQL" Then

            tmp = "select ID, SampleNumber, ActionType, SampleAction, Technician, datetime from history " & _
                "where samplenumber='" & SqlTxt(SampleID) & "' order by id;"

        End If

        rs = GetDataTable(tmp)

        grdHistory.DataSource = rs

        rs = Nothing

        DoGrid()


    End Sub

    ''' <summary>
    ''' The column keys here must match the names in GetReport's select list, because columns are
    ''' looked up by those names. The datetime column is retyped as Date so that the format applies,
    ''' giving hours and minutes before day, month and year.
    ''' </summary>
    Private Sub DoGrid()


        grdHistory.Cols("id").Caption = "ID"
        grdHistory.Cols("samplenumber").Caption = "Sample number"
        grdHistory.Cols("actiontype").Caption = "Action type"
        grdHistory.Cols("sampleaction").Caption = "Action"
        grdHistory.Cols("technician").Caption = "Technician"
        grdHistory.Cols("datetime").Caption = "Date / Time"

        grdHistory.Cols("DateTime").DataType = GetType(Date)
        grdHistory.Cols("DateTime").Format = "HH:mm dd/MM/yyyy"

        grdHistory.AutoSizeCols()

        grdHistory.AutoSizeRows()

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reordered rows can need different widths and heights, so cells are resized after a sort.
    ''' </summary>
    Private Sub grdHistory_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)

        grdHistory.AutoSizeCols()
        grdHistory.AutoSizeRows()

    End Sub

    Private Sub optSimple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetReport()
    End Sub

    Private Sub optMedium_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetReport()
    End Sub

    Private Sub optMaximum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetReport()
    End Sub

    ''' <summary>
    ''' The parent must be recorded in samples and must still have history rows. Otherwise a message
    ''' is shown and SampleID is left unchanged.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        Dim parent As String

        parent = GetField("select parent from samples where samplenumber='" & SqlTxt(SampleID) & "';", "Parent", "str", False)

        If parent = "" Then

            MsgBox("This sample does not have a parent!", , "No parent information!")

        Else

            If AreThereRecords("select id from history where samplenumber='" & SqlTxt(parent) & "';") = 0 Then

                MsgBox("The parent information for this sample is no longer in the database!", , "No parent information!")

            Else

                SampleID = parent

                GetReport()

            End If

        End If

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim hdr As String
        Dim ftr As String

        hdr = "History list of " & SampleID
        ftr = "Printed on " & Now()

        With grdHistory.PrintParameters

            ' GetReg returns the sentinel x when no report printer is stored, and in that case the
            ' default printer is kept.
            If GetReg("Settings", "ReportPrinter", "x") <> "x" Then
                .PrintDocument.PrinterSettings.PrinterName = GetReg("Settings", "ReportPrinter", "x")
            End If

            .PrintDocument.DefaultPageSettings.Landscape = False

        End With

        grdHistory.PrintGrid("System Report", C1.Win.C1FlexGrid.PrintGridFlags.FitToPageWidth, hdr, ftr)

    End Sub

    Private Sub frmHistory_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        lblHdr.Width = Me.Width

    End Sub

    Private Sub cmdOpenSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenSample.Click

        Dim samp As String
        Dim frm As frmSample
        Dim SampNum() As Long
        Dim lock As clsLocks
        Dim s_id As Long

        samp = grdHistory(grdHistory.Row, "sampleaction").ToString()

        If InStr(samp, "Sample used to generate child") = 0 And InStr(samp, "Sample generated from parent") = 0 Then

            MsgBox("Select the associated record to view the required sample.", , "Cannot open record")
            Exit Sub

        End If

        ' The sample number is cut from the action text at a fixed place: the nine characters from
        ' position 32 for a child entry, or from position 30 for a parent entry.
        If InStr(samp, "Sample used to generate child") > 0 Then samp = Mid(samp, 32, 9)
        If InStr(samp, "Sample generated from parent") > 0 Then samp = Mid(samp, 30, 9)

        If AreThereRecords("select id from samples where samplenumber='" & SqlTxt(samp) & "';") = 0 Then

            MsgBox("Unable to locate the same specified!", , "Cannot locate sample!")
            Exit Sub

        End If

        s_id = GetField("select id from samples where samplenumber='" & SqlTxt(samp) & "';", "id", "int", False)

        ' When settings forbid editing booked-in samples, a sample whose bookinout is IN cannot be
        ' opened.
        If GetField("select editsamplein from settings;", "editsamplein", "bln", False) = False Then
            If GetField("select bookinout from samples where id=" & s_id & ";", "bookinout", "str", False) = "IN" Then
                MsgBox("You must BOOK OUT a sample before you can edit it!", , "Cannot edit sample!")
                Exit Sub
            End If
        End If

        ' The lock key is S plus the id padded to eight digits, so id 42 gives S00000042. If the
        ' record is already locked, the handler exits without a message.
        lock = New clsLocks("S" & Format(s_id, "00000000"))

        If lock.Locked Then
            lock = Nothing
            Exit Sub
        End If


        lock.LockRecord("S" & Format(s_id, "00000000"), "Sample", "")
        frm = New frmSample

        ReDim SampNum(0)

        SampNum(0) = s_id

        frm.SampleID = SampNum

        ' ShowDialog blocks until the sample form closes, so the record is unlocked only after
        ' editing ends.
        frm.ShowDialog()

        lock.UnLockRecord("S" & Format(s_id, "00000000"))

    End Sub

End Class
