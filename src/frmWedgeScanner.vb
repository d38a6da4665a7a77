''' <summary>
''' Builds a list of samples from scanned codes and then applies one bulk action to every listed
''' row: book in, book out, move or retire. The caller sets ActionType before the form loads, and
''' Load uses it to choose the header text and whether the location controls show. Each scan is
''' resolved to a sample number, checked, locked and added as a grid row. cmdAction runs the
''' matching action over every data row, writes each change to the database and the history log, and
''' unlocks each row as it goes. Removing a row, clicking Exit or closing the form also releases the
''' locks.
''' </summary>
Public Class frmWedgeScanner

    ''' <summary>
    ''' Compared by exact, case-sensitive text in Load, AddSample and cmdAction_Click, so any other
    ''' value gives no header text and no action.
    ''' </summary>
    Public ActionType As String ' Bookin, Bookout, Move, Retire
    ''' <summary>
    ''' Set only from the location picker. MoveSample refuses to run while it is empty.
    ''' </summary>
    Private NewLocation As String = ""
    ''' <summary>
    ''' Becomes True only once an action has passed its checks and started its loop. cmdAction_Click
    ''' reads it to decide whether to lock the form's buttons.
    ''' </summary>
    Private ActionDone As Boolean = False

    ''' <summary>
    ''' Runs after the caller has set ActionType, so the header and the location controls match the
    ''' chosen action.
    ''' </summary>
    Private Sub frmWedgeScanner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetHeader(Me)
        If ActionType = "Bookin" Then lblHdr.Text = "Samples to Book In"
        If ActionType = "Bookout" Then lblHdr.Text = "Samples to Book Out"
        If ActionType = "Move" Then lblHdr.Text = "Samples to Move"
        If ActionType = "Retire" Then lblHdr.Text = "Samples to Retire"
        ' Only a move needs a target, so the picker and its label are hidden for the other
        ' actions.
        If ActionType = "Move" Then
            cmdLocation.Visible = True
            lblLocation.Visible = True
        Else
            cmdLocation.Visible = False
            lblLocation.Visible = False
        End If
        SetupGrid()
        txtScan.Focus()
    End Sub

    ''' <summary>
    ''' The column order set here is relied on by index elsewhere. Column 0 holds the sample number
    ''' used for lookups and locks, column 5 holds the IN/OUT status and column 6 holds the retired
    ''' flag.
    ''' </summary>
    Private Sub SetupGrid()
        grdSamples.Cols(0).Caption = "Sample number"
        grdSamples.Cols(1).Caption = "Location"
        grdSamples.Cols(2).Caption = "Sub location"
        grdSamples.Cols(3).Caption = "Batch number"
        grdSamples.Cols(4).Caption = "Sample type"
        grdSamples.Cols(5).Caption = "Booked in/out"
        grdSamples.Cols(6).Caption = "Retired"
        grdSamples.Cols(6).DataType = GetType(Boolean)
    End Sub

    Private Sub txtScan_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtScan.KeyPress
        ' A scanner that works as a keyboard ends each code with Enter, so a lookup runs only when
        ' that key arrives.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            Dim sn As String = ""
            ' The text is tried as a sample number first and then as an external reference. Either
            ' way it becomes a sample number before it is added, and a code that matches neither
            ' is rejected.
            If AreThereRecords("select id from samples where samplenumber='" & SqlTxt(txtScan.Text) & "';") = 0 Then
                If AreThereRecords("select id from samples where externalref='" & SqlTxt(txtScan.Text) & "';") = 0 Then
                    MsgBox("Sample cannot be found!", , "Cannot add sample!")
                    Exit Sub
                Else
                    sn = GetField("SELECT samplenumber FROM samples WHERE externalref='" & SqlTxt(txtScan.Text) & "'", "samplenumber", "str", False)
                End If
            Else
                sn = txtScan.Text
            End If
            AddSample(sn)
            txtScan.Clear()
            txtScan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order: duplicate in the list, locked by someone else, disposed, and, for
    ''' Retire only, already retired. The lock is taken only after every check passes, so a refused
    ''' sample is never left locked.
    ''' </summary>
    Private Sub AddSample(ByVal sn As String)
        ' Starts at row 0, so the header caption is compared as well as the data rows.
        For i As Integer = 0 To grdSamples.Rows.Count - 1
            If grdSamples(i, 0).ToString = sn Then
                MsgBox("This sample is already in the list!", , "Cannot add sample to list!")
                Exit Sub
            End If
        Next
        If IsLocked(sn, "Sample") Then
            MsgBox("The sample " & sn & " is currently locked and cannot be edited!", , "Cannot add sample to list!")
            Exit Sub
        End If
        Dim dr As DataRow = GetDataRow("select * from samples where samplenumber='" & SqlTxt(sn) & "';", False)
        If Convert.ToBoolean(dr("disposed")) Then
            MsgBox("This sample has been disposed and cannot be edited!", , "Cannot add sample to list!")
            dr = Nothing
            Exit Sub
        End If
        If ActionType = "Retire" And Convert.ToBoolean(dr("retired")) Then
            MsgBox("This sample has already been retired!", , "Cannot add sample to list!")
            dr = Nothing
            Exit Sub
        End If
        LockRecord(sn, "Sample")
        grdSamples.Rows.Add()
        grdSamples(grdSamples.Rows.Count - 1, 0) = dr("samplenumber").ToString
        grdSamples(grdSamples.Rows.Count - 1, 1) = dr("location").ToString
        grdSamples(grdSamples.Rows.Count - 1, 2) = dr("sublocation").ToString
        grdSamples(grdSamples.Rows.Count - 1, 3) = dr("batchnumber").ToString
        grdSamples(grdSamples.Rows.Count - 1, 4) = dr("sampletype").ToString
        grdSamples(grdSamples.Rows.Count - 1, 5) = dr("bookinout").ToString
        grdSamples(grdSamples.Rows.Count - 1, 6) = dr("retired").ToString
        dr = Nothing
        grdSamples.AutoSizeCols()
    End Sub


    ''' <summary>
    ''' frmLocations is shown modally, and MoveLocation is read after it closes. An empty value
    ''' keeps the previous choice and label.
    ''' </summary>
    Private Sub cmdLocation_Click(sender As Object, e As EventArgs) Handles cmdLocation.Click
        Dim frm As New frmLocations
        frm.ShowDialog()
        If MoveLocation = "" Then
        Else
            NewLocation = MoveLocation
            lblLocation.Text = "Move to: " & NewLocation
            txtScan.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Releases the lock on the current row before deleting the row, so the sample can be edited
    ''' elsewhere again.
    ''' </summary>
    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        If grdSamples.Row < 0 Then Exit Sub
        UnLockRecord(grdSamples(grdSamples.Row, 0))
        grdSamples.RemoveItem(grdSamples.Row)
    End Sub

    Private Sub cmdAction_Click(sender As Object, e As EventArgs) Handles cmdAction.Click
        ActionDone = False
        If ActionType = "Bookin" Then BookIn()
        If ActionType = "Bookout" Then BookOut()
        If ActionType = "Move" Then MoveSample()
        If ActionType = "Retire" Then RetireSamples()
        ' When an action exits on a failed check, the buttons stay enabled and the user can
        ' correct the list and retry. After a run, the list cannot be acted on a second time.
        If Not ActionDone Then Exit Sub
        cmdAction.Enabled = False
        cmdRemove.Enabled = False
        cmdLocation.Enabled = False
    End Sub

    Private Sub BookIn()
        ' Needs a current row to go ahead, but the loop below then processes every data row, not
        ' just the selected one.
        If grdSamples.Row < 0 Then Exit Sub
        Dim BookinFail As Boolean = False
        ActionDone = True
        ' With a header and three samples, Rows.Count is 4, so Maximum is 5 and Value steps
        ' through 1, 2 and 3. Value therefore never passes Maximum.
        pbar.Maximum = grdSamples.Rows.Count + 1
        pbar.Value = 0
        pbar.Visible = True
        ' Starts at 1 to skip the header row.
        For i As Integer = 1 To grdSamples.Rows.Count - 1
            Dim SampleID As Integer = GetField("select id from samples where samplenumber='" & SqlTxt(grdSamples(i, 0).ToString) & "';", "id", "int", False)
            If grdSamples(i, 5).ToString = "OUT" Then
                Dim sql As String = ""
                ' Access delimits date literals with #, while the server databases take a quoted
                ' string.
                If DbType = "ACCESS" Then
                    sql = "update samples set bookinout='IN', lastbookin=#" & SqlDate(Now) & "# where id=" & SampleID & ";"
                End If
                If DbType = "MSSQL" Then
                    sql = "update samples set bookinout='IN', lastbookin='" & SqlDate(Now) & "' where id=" & SampleID & ";"
                End If
                If DbType = "MYSQL" Then
                    sql = "update samples set bookinout='IN', lastbookin='" & SqlDate(Now) & "' where id=" & SampleID & ";"
                End If
                DoSql(sql, False)
                ' The history key is "S" plus the id padded to eight digits. For example, id 42
                ' gives "S00000042". MoveSample uses the same form in sublocations.samplenumber.
                AddHistory("S" & Format(SampleID, "00000000"), "Book in", "Sample booked IN", "", "")
                grdSamples(i, 5) = "IN"
            Else
                ' Rows already IN are left unchanged and only counted as failures. All other rows
                ' are still processed.
                BookinFail = True
            End If
            ' Every row is unlocked whether or not it was updated, because the list cannot be
            ' acted on again.
            UnLockRecord(grdSamples(i, 0).ToString)
            pbar.Value = i
        Next
        pbar.Visible = False
        If BookinFail = True Then
            MsgBox("Some samples could not be booked in as they are already booked in!", , "Could not book in all samples!")
        Else
            MsgBox("All samples booked in.", , "Action complete.")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors BookIn: only rows marked IN change to OUT, and both the status and lastbookout are
    ''' stamped.
    ''' </summary>
    Private Sub BookOut()
        If grdSamples.Row < 0 Then Exit Sub
        Dim BookoutFail As Boolean = False
        Dim NeedsTransfer As Boolean = False
        ActionDone = True
        pbar.Maximum = grdSamples.Rows.Count + 1
        pbar.Value = 0
        pbar.Visible = True
        For i As Integer = 1 To grdSamples.Rows.Count - 1
            Dim SampleID As Long = GetField("select id from samples where samplenumber='" & SqlTxt(grdSamples(i, 0).ToString) & "';", "id", "int", False)
            If grdSamples(i, 5).ToString = "IN" Then
                Dim sql As String = ""
                If DbType = "ACCESS" Then
                    sql = "update samples set bookinout='OUT', lastbookout=#" & SqlDate(Now) & "# where id=" & SampleID & ";"
                End If
                If DbType = "MSSQL" Then
                    sql = "update samples set bookinout='OUT', lastbookout='" & SqlDate(Now) & "' where id=" & SampleID & ";"
                End If
                If DbType = "MYSQL" Then
                    sql = "update samples set bookinout='OUT', lastbookout='" & SqlDate(Now) & "' where id=" & SampleID & ";"
                End If
                DoSql(sql, False)
                AddHistory("S" & Format(SampleID, "00000000"), "Book out", "Sample booked OUT", "", "")
                grdSamples(i, 5) = "OUT"
            Else
                BookoutFail = True
            End If
            UnLockRecord(grdSamples(i, 0).ToString)
            pbar.Value = i
        Next
        pbar.Visible = False
        If BookoutFail = True Then
            MsgBox("Some samples could not be booked out as they are already booked out!", , "Could not book out all samples!")
        Else
            MsgBox("All samples booked out.", , "Action complete.")
        End If
    End Sub

    Private Sub MoveSample()
        If grdSamples.Row < 0 Then Exit Sub
        If NewLocation = "" Then
            MsgBox("You must select a location to move the samples to!", , "Cannot move samples!")
            Exit Sub
        End If
        ' A second guard: the label must show an actual location, not only the prefix.
        If Trim(lblLocation.Text) = "Move to:" Then
            MsgBox("You must select a location to move the samples to!", , "Cannot move samples!")
            Exit Sub
        End If
        ' This location name is always refused as a move target.
        If NewLocation = "Dalritro / Disposed" Then
            MsgBox("You cannot move samples to this location!", , "Cannot move samples!")
            Exit Sub
        End If
        Dim LocType As Long = GetField("select locationtype from locations where longlocation='" & SqlTxt(NewLocation) & "';", "locationtype", "lng", False)
        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            ' Only location type 7 takes sub-locations. For it, the move is refused when there are
            ' fewer free sub-locations than listed rows.
            If LocType = 7 Then
                ' Takes one off for the header row.
                Dim selcount As Integer = grdSamples.Rows.Count - 1
                Dim sublocs As Long = GetFreeSubLocations(NewLocation)
                If sublocs < selcount Then
                    MsgBox("There are only " & sublocs & " spare sub locations in " & NewLocation & "!" & vbCrLf & vbCrLf & "There are not enough sub locations to move the selected samples!", , "Cannot move samples!")
                    Exit Sub
                End If
            End If
        End If
        ActionDone = True
        pbar.Maximum = grdSamples.Rows.Count + 1
        pbar.Value = 0
        pbar.Visible = True
        For i As Integer = 1 To grdSamples.Rows.Count - 1
            Dim SampleID As Long = GetField("select id from samples where samplenumber='" & SqlTxt(grdSamples(i, 0).ToString) & "';", "id", "int", False)
            ' Access gets only the location column set; sub-locations are handled solely for the
            ' server databases.
            If DbType = "ACCESS" Then
                DoSql("update samples set location='" & SqlTxt(NewLocation) & "' where id=" & SampleID & ";", False)
                AddHistory("S" & Format(SampleID, "00000000"), "Movement", "Sample moved to " & NewLocation, "", "")
            End If
            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                ' Fetched fresh for each sample. The previous sample's slot has already been
                ' written by then.
                Dim NewSubLoc As Long = getNextFreeSubLocation(NewLocation)
                If LocType = 7 Then
                    DoSql("update samples set location='" & SqlTxt(NewLocation) & "', sublocation='" & GetField("select xy from sublocations where id=" & NewSubLoc & ";", "xy", "str", False) & "' where id=" & SampleID & ";", False)
                    ' The sample's old slot is cleared before the new one is assigned. In the
                    ' reverse order, this clear would also wipe the slot just given.
                    DoSql("update sublocations set samplenumber=null where samplenumber='S" & Format(SampleID, "00000000") & "';", False)
                    DoSql("update sublocations set samplenumber='S" & Format(SampleID, "00000000") & "' where id=" & NewSubLoc & ";", False)
                Else
                    ' Locations of other types hold no sub-location, so the field is nulled and
                    ' any slot the sample held is freed.
                    DoSql("update samples set location='" & SqlTxt(NewLocation) & "', sublocation=null where id=" & SampleID & ";", False)
                    DoSql("update sublocations set samplenumber=null where samplenumber='S" & Format(SampleID, "00000000") & "';", False)
                End If
                AddHistory("S" & Format(SampleID, "00000000"), "Movement", "Sample moved to " & NewLocation, "", "")
                ' The grid's location and sub-location cells are refreshed only in this branch.
                grdSamples(i, 1) = NewLocation
                If LocType = 7 Then
                    grdSamples(i, 2) = GetField("select xy from sublocations where id=" & NewSubLoc & ";", "xy", "str", False)
                End If
            End If
            UnLockRecord(grdSamples(i, 0).ToString)
            pbar.Value = i
        Next
        pbar.Visible = False
        MsgBox("Move operation complete.", , "Move complete.")
    End Sub

    Private Sub RetireSamples()
        If grdSamples.Row < 0 Then Exit Sub
        ' Answering No leaves ActionDone False, so the form stays editable.
        If MsgBox("Are you sure you want to retire the selected samples?", MsgBoxStyle.YesNo, "Retire samples?") = MsgBoxResult.No Then Exit Sub
        Dim RetirementFail As Boolean = False
        Dim RetireCheckout As Boolean = False
        ' A settings flag that decides whether samples that are booked in may also be retired.
        RetireCheckout = GetField("select retirein from settings;", "Retirein", "bln", False)
        ActionDone = True
        pbar.Maximum = grdSamples.Rows.Count + 1
        pbar.Value = 0
        pbar.Visible = True
        For i As Integer = 1 To grdSamples.Rows.Count - 1
            Dim SampleID As Long = GetField("select id from samples where samplenumber='" & SqlTxt(grdSamples(i, 0).ToString) & "';", "id", "int", False)
            ' With the flag off, only rows marked OUT are retired. Rows already retired were kept
            ' out of the list by AddSample.
            If RetireCheckout = True Or grdSamples(i, 5).ToString = "OUT" Then
                Dim sql As String = ""
                If DbType = "ACCESS" Then
                    sql = "update samples set retired=true where id=" & SampleID & ";"
                End If
                If DbType = "MSSQL" Then
                    sql = "update samples set retired=1 where id=" & SampleID & ";"
                End If
                If DbType = "MYSQL" Then
                    sql = "update samples set retired=1 where id=" & SampleID & ";"
                End If
                DoSql(sql, False)
                AddHistory("S" & Format(SampleID, "00000000"), "Retired", "Sample Retired", "", "")
                grdSamples(i, 6) = True
            Else
                RetirementFail = True
            End If
            UnLockRecord(grdSamples(i, 0).ToString)
            pbar.Value = i
        Next
        pbar.Visible = False
        If RetirementFail = True Then
            ' No message is shown when every row was retired.
            MsgBox("Some samples could not be retired as they are currently booked in!", , "Could not retire all samples!")
        End If
    End Sub

    ''' <summary>
    ''' Handles both the Exit button and the form closing, so locks are released whichever way the
    ''' user leaves. The loop covers every grid row, including the header.
    ''' </summary>
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click, MyBase.FormClosed
        For Each r As C1.Win.C1FlexGrid.Row In grdSamples.Rows
            UnLockRecord(grdSamples(r.Index, 0))
        Next
    End Sub

End Class
