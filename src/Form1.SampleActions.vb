' Holds the sample actions of the main form: book in, edit, retire, dispose (single or by batch),
' archive, user fields and default column order. Each action follows the same pattern: reject bad
' input, confirm with the user, take a lock or check the per-sample lock, and change each record.
' A failure flag is set for each reason, and one message per raised flag is shown afterwards.
' Record locks come from clsLocks, keyed "S" plus the zero-padded sample ID for samples, or a
' fixed name for whole-database and settings work. Every action that changes data ends by calling
' GetSamples, and most also call SetLastSampleCheck, so the grid shows the new state.
Imports System.Threading
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Book in/out"


    ''' <summary>
    ''' Books each listed sample back in, skipping any that are already in or locked. It records a
    ''' history entry per change and updates the matching grid panels.
    ''' </summary>
    Private Sub BookIn(ByVal alngSampleID() As Long)
        'Book In
        Dim lngSampleID As Integer

        ' A Nothing array means no selection, so nothing is done and no message is shown.
        If IsNothing(alngSampleID) Then
            Exit Sub
        End If

        If LocationSelected = "Dalritro / Disposed" Then
            MsgBox("You cannot book in samples from this location!", MsgBoxStyle.OkOnly, "Cannot book in!")
            Exit Sub
        End If

        ' MultipleItemWarning asks the user to confirm; a No answer cancels before any record is
        ' read.
        If Me.MultipleItemWarning() = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Despite the lng prefix these are Boolean flags. They collect failure reasons so each
        ' message appears at most once, after the whole loop.
        Dim lngWouldNotBookIn As Boolean = False
        Dim lngLockedBookOut As Boolean = False

        ' Maximum is the count plus one, so with 3 samples the bar reaches 3 of 4 before it is
        ' hidden.
        pBar.Maximum = alngSampleID.Length + 1
        pBar.Value = 0
        pBar.Visible = True
        For lngSampleID = 0 To alngSampleID.Length - 1
            ' A fresh Sample is built from each ID, so the checks use the stored state at this
            ' moment.
            Dim objSample As New Sample(alngSampleID(lngSampleID))
            If objSample.BookInOut = "OUT" Then
                ' Locked means another user holds the record; changing it now could clash with
                ' their edit.
                If objSample.Locked = False Then
                    'book in allowed..
                    objSample.BookInOut = "IN"
                    objSample.LastBookIn = Today
                    objSample.Save()
                    AddHistory(objSample.Number, "Book in", "Sample booked IN", "", "")

                    ' The grid is reloaded after each sample that is booked in, not once at the
                    ' end.
                    GetSamples()
                Else
                    lngLockedBookOut = True
                End If
            Else
                lngWouldNotBookIn = True
            End If

            pBar.Value += 1
            ' In grid view the panels are not rebuilt from the database, so each panel holding
            ' this sample's ID has its book state and its "lblBookInOut" plus sub-location label
            ' set to IN directly.
            If radGrid.Checked = True Then
                For Each x As DragDropPanel In tlpBox.Controls
                    ' An ID of 0 or less is never matched against panels.
                    If objSample.ID > 0 Then
                        If x.SampleID = objSample.ID Then
                            x.BookInOut = "IN"

                            ' The label is looked up by name and may be missing, hence the Nothing
                            ' check before its text is set.
                            Dim l As Label = CType(x.Controls("lblBookInOut" & x.SubLocation), Label)
                            If IsNothing(l) = False Then
                                l.Text = "IN"
                            End If

                        End If
                    End If
                Next
            End If
        Next

        pBar.Visible = False

        If lngWouldNotBookIn = True Then
            MsgBox("Some samples could not be booked in as they are already booked in!", MsgBoxStyle.OkOnly, "Could not book in all samples!")
        End If
        If lngLockedBookOut = True Then
            MsgBox("Some samples could not be booked in as the records are currently locked!", MsgBoxStyle.OkOnly, "Could not book in all samples!")
        End If
        ' Row colours are applied after all changes, so booked-in rows pick up their new colour.
        Me.ColourRows()

    End Sub
#End Region
#Region "Edit"
    ''' <summary>
    ''' Validates the selection, locks every sample, opens frmSample on the whole set, then releases
    ''' the locks and refreshes. Steps run in that order, so the dialog never opens on a partly
    ''' locked set.
    ''' </summary>
    Private Sub EditSample(ByVal alngSampleID() As Long)
        'Edit specified sample
        If IsNothing(alngSampleID) Then
            Exit Sub
        End If
        Dim rst As DataRow
        Dim strProject As String = ""
        Dim strCurrentProject As String
        Dim objLock As clsLocks = Nothing
        Dim lngRecordID As Long
        'loop though  selection and check book in/out & project
        For lngRecordID = 0 To alngSampleID.Length - 1
            ' Only the book state and project are needed here. The row is read once per sample so
            ' both checks use the same data.
            rst = GetDataRow("select bookinout, project from samples where id=" & alngSampleID(lngRecordID) & ";", False)
            Dim strBookInOut As String = rst("bookinout").ToString
            ' When the settings flag editsamplein is true, samples may be edited while booked in
            ' and this check is skipped.
            If Not CBool(GetField("select editsamplein from settings;", "editsamplein", "bln", False)) Then
                If strBookInOut = "IN" Then
                    MsgBox("One or more selected samples are not booked out." & vbNewLine & "You must BOOK OUT a sample before you can edit it.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Edit Samples")
                    Exit Sub
                End If
            End If

            strCurrentProject = rst("project").ToString

            ' For several samples, the first sample's project becomes the reference. For example,
            ' projects A, A, B stop at the third with the mixed-project message, before any lock
            ' is taken.
            If alngSampleID.Length > 1 Then
                If lngRecordID = 0 Then
                    strProject = rst("project").ToString
                End If
                If Not strCurrentProject = strProject Then
                    MsgBox("You cannot edit multiple samples from different projects.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Edit Samples")
                    Exit Sub
                End If
            End If
        Next
        'lock samples
        For lngRecordID = 0 To alngSampleID.Length - 1

            ' The lock key is "S" plus the ID padded to eight digits. ID 42 gives "S00000042", the
            ' same key RetireBatch and DisposeBatch check.
            objLock = New clsLocks("S" & Format(alngSampleID(lngRecordID), "00000000"))
            ' If any sample is already locked, the locks taken for earlier samples in this loop
            ' are released, so a refused edit leaves no locks behind.
            If objLock.Locked = True Then
                ' The samples locked before this one are released again.
                For i As Integer = 0 To lngRecordID - 1
                    objLock.UnLockRecord("S" & Format(alngSampleID(i), "00000000"))
                Next
                objLock = Nothing
                Exit Sub
            End If
            objLock.LockRecord("S" & Format(alngSampleID(lngRecordID), "00000000"), "Sample", "")
        Next
        Dim f As New frmSample
        f.ProjectID = CurrentProjectID
        ' The form receives the whole ID array, so one dialog edits all selected samples together.
        f.SampleID = alngSampleID
        f.ShowDialog()
        'unlock samples
        For lngRecordID = 0 To alngSampleID.Length - 1
            ' Unlocking runs after ShowDialog returns, so the locks last exactly as long as the
            ' dialog is open.
            objLock = New clsLocks
            objLock.UnLockRecord("S" & Format(alngSampleID(lngRecordID), "00000000"))
        Next
        GetSamples()
        Me.SetLastSampleCheck()
    End Sub
#End Region
#Region "Retire"
    ''' <summary>
    ''' Marks each listed sample as retired after two confirmations, skipping samples that fail any
    ''' check and reporting each kind of failure once.
    ''' </summary>
    Private Sub RetireSample(ByVal alngSampleID() As Long)
        'Retire specified sample
        Dim lngSampleID As Integer
        If IsNothing(alngSampleID) Then
            Exit Sub
        End If

        ' Samples in this location cannot be retired here; the action stops before any
        ' confirmation.
        If LocationSelected = "Dalritro / Disposed" Then
            MsgBox("You cannot retire samples in this location!", MsgBoxStyle.OkOnly, "Cannot retire samples!")
            Exit Sub
        End If

        If Me.MultipleItemWarning() = MsgBoxResult.No Then
            Exit Sub
        End If
        If MsgBox("Are you sure you want to retire the selected samples?", MsgBoxStyle.YesNo, "Retire samples") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim lngAlreadyRetired As Boolean = False
        Dim lngLockRetired As Boolean = False
        Dim lngDisposed As Boolean = False
        Dim lngBookedIn As Boolean = False

        ' The retirein setting lets booked-in samples be retired. When it is false, only
        ' booked-out samples pass the first check.
        Dim retirein As Boolean = GetField("select retirein from settings;", "Retirein", "bln", False)
        pBar.Maximum = alngSampleID.Length + 1
        pBar.Value = 0
        pBar.Visible = True
        For lngSampleID = 0 To alngSampleID.Length - 1
            Dim objsample As New Sample(alngSampleID(lngSampleID))
            ' Checks run in a fixed order: book state, already retired, disposed, locked. Only the
            ' first failing reason is recorded for a sample. For example, a retired, locked sample
            ' raises only the already-retired flag.
            If retirein Or objsample.BookInOut = "OUT" Then
                If objsample.Retired = False Then
                    If objsample.Disposed = False Then
                        If objsample.Locked = False Then
                            objsample.Retired = True
                            objsample.Save()
                            AddHistory(objsample.Number, "Retired", "Sample Retired", "", "")
                        Else
                            lngLockRetired = True
                        End If
                    Else
                        lngDisposed = True
                    End If
                Else
                    lngAlreadyRetired = True
                End If
            Else
                lngBookedIn = True
            End If

            pBar.Value += 1
        Next

        pBar.Visible = False


        If lngAlreadyRetired = True Then
            MsgBox("Some samples could not be retired as they are already retired!", MsgBoxStyle.OkOnly, "Could not retire all samples!")
        End If
        If lngLockRetired = True Then
            MsgBox("Some samples could not be retired as the records are currently locked!", MsgBoxStyle.OkOnly, "Could not retire all samples!")
        End If
        If lngDisposed = True Then
            MsgBox("Some samples could not be retired as they are disposed!", MsgBoxStyle.OkOnly, "Could not retire all samples!")
        End If
        If lngBookedIn = True Then
            MsgBox("Some samples could not be retired as they are currently booked in!", MsgBoxStyle.OkOnly, "Could not retire all samples!")
        End If

        ' The grid is reloaded once, after all samples and messages, so rows drop or change state
        ' together.
        GetSamples()
        Me.SetLastSampleCheck()
    End Sub
    ''' <summary>
    ''' Retires every sample sharing the batch number of the selected grid row, working on database
    ''' rows rather than Sample objects.
    ''' </summary>
    Private Sub RetireBatch() Handles rbcmdBatchRetire.Click
        'Retire specified sample
        Dim lngSampleID As Long
        ' A row below 0 means nothing is selected in the grid.
        If grdSamples.Row < 0 Then
            Exit Sub
        End If
        lngSampleID = grdSamples.Item(grdSamples.Row, "ID")
        Dim strBatchNumber As String = GetField("select batchnumber from samples where id=" & lngSampleID & ";", "BatchNumber", "str", False)
        ' An empty batch number would match every sample with a blank batch, so the action stops
        ' here.
        If strBatchNumber.Length = 0 Then
            MsgBox("The selected sample does not have a batch number.", MsgBoxStyle.Exclamation, "Retire Batch")
            Exit Sub
        End If
        If MsgBox("Batch number  " & strBatchNumber & vbNewLine & vbNewLine & "All samples with this batch number will be retired." & vbNewLine & vbNewLine & "Are you sure you want to retire this batch?", MsgBoxStyle.YesNo, "Retire Batch") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim LockRetired As Boolean = False
        Dim retirein As Boolean = GetField("select retirein from settings;", "retirein", "bln", False)
        Dim objRecords As DataTable = GetDataTable("select * from samples where batchnumber='" & SqlTxt(strBatchNumber) & "';")
        For Each objRecord As DataRow In objRecords.Rows
            ' Disposed and retired samples are skipped without any message. Booked-in samples are
            ' also passed over silently unless retirein is set, unlike in RetireSample.
            If Not Convert.ToBoolean(objRecord("Disposed")) Then
                If Not Convert.ToBoolean(objRecord("Retired")) Then
                    If retirein Or objRecord("BookInOut") = "OUT" Then
                        ' The lock is found by looking up the locks table for the "S" plus
                        ' eight-digit key with lock type Sample. That is the key and type
                        ' EditSample writes when it locks a sample.
                        If AreThereRecords("select id from locks where lockinfo='S" & Format(objRecord("ID"), "00000000") & "' and locktype='Sample';") = 0 Then
                            ' The update goes straight to the samples table, so no Sample object
                            ' is loaded or saved for each batch member.
                            DoSql("update samples set retired=1 where id=" & objRecord("ID") & ";", False)
                            AddHistory(objRecord("samplenumber"), "Retired", "Sample Retired", "", "")
                        Else
                            LockRetired = True
                        End If
                    End If
                End If
            End If
        Next

        If LockRetired = True Then
            MsgBox("Some samples could not be retired as the records are currently locked!", MsgBoxStyle.OkOnly, "Could not retire all samples!")
        End If
        GetSamples()
        Me.SetLastSampleCheck()
    End Sub
#End Region
#Region "Archive"
    ''' <summary>
    ''' Opens the archive form under a whole-database lock named "Database", so only one user can
    ''' archive at a time.
    ''' </summary>
    Private Sub Archive() Handles rbcmdArchiveAdd.Click
        'Archive expired, retired or not at site for stated period of time

        'Lock archive functionality
        Dim objLock As New clsLocks("Database")
        ' If another user already holds the database lock, the action ends without a message.
        If objLock.Locked = True Then
            objLock = Nothing
            Exit Sub
        End If

        ' We will only archive if there are no-one else editing records otherwise the database is too easy to lock up
        'And then waiting for record and give errors.
        'So lets make sure all records prior to archiving can get locked and if not then
        'inform user that records are being editted and can they guarantee no one will edit the records while
        'archiving takes place!

        If AreThereRecords("select id from locks;") > 0 Then
            If MsgBox("Users are currently editing records!" & vbNewLine & vbNewLine & "Do you want to continue?", MsgBoxStyle.YesNo, "Continue?") = MsgBoxResult.No Then
                objLock = Nothing
                Exit Sub
            End If
        End If

        ' The lock is taken only after the check and confirmation, so cancelling leaves no
        ' database lock behind.
        objLock.LockRecord("Database", "FullLock", "")

        Dim f As New frmArchive
        f.ShowDialog()
        ' The lock is released when the archive dialog closes, whatever the dialog did.
        objLock.UnLockRecord("Database")
        objLock = Nothing
        GetSamples()

        Me.SetLastSampleCheck()
    End Sub
#End Region
#Region "User fields"
    ''' <summary>
    ''' Opens the user-fields form under a "UserFields" lock. If another user holds it, the method
    ''' returns silently without opening the form.
    ''' </summary>
    Private Sub UserFields()
        Dim objLock As New clsLocks("UserFields")
        If objLock.Locked = True Then
            objLock = Nothing
        Else
            objLock.LockRecord("UserFields", "UserFields", "")
            Dim f As New frmUserFields
            f.ShowDialog()
            objLock.UnLockRecord("UserFields")
            Me.GetSamples()
            Me.SetLastSampleCheck()
        End If
    End Sub
    Private Sub CheckDatabase() Handles rbcmdDBCheck.Click
        Dim frm As New frmCheckDatabase
        frm.ShowDialog()
    End Sub
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' "(All)" covers every location, so including sub-locations has no meaning there; the box
        ' is cleared and disabled.
        If cboLocation.SelectedItem = "(All)" Then
            chkIncludeSubs.Enabled = False
            chkIncludeSubs.Checked = False
        Else
            chkIncludeSubs.Enabled = True
        End If
    End Sub
#End Region
#Region "select"
    ''' <summary>
    ''' Builds the column list of a sample query from the stored column order. Project 0 uses
    ''' defaultcolumns; any other project uses its own rows in columns.
    ''' </summary>
    Private Function BuildSelect() As String
        Dim objRecord As DataRow
        Dim objRecords As DataTable
        Dim strSelect As String = ""
        If CurrentProjectID = 0 Then
            objRecords = GetDataTable("select * from defaultcolumns" & " order by colorder;")
        Else
            objRecords = GetDataTable("select * from columns where ProjectID=" & CurrentProjectID & " order by colorder;")
        End If
        For Each objRecord In objRecords.Rows
            ' Each name gets a "samples." prefix and a trailing comma and space. For example,
            ' columns A and B give "samples.A, samples.B, ".
            strSelect = strSelect & "samples." & objRecord("ColName") & ", "
        Next
        objRecord = Nothing
        objRecords = Nothing

        ' The last two characters are cut off and one space is added, turning "samples.A,
        ' samples.B, " into "samples.A, samples.B ". With no columns, the empty string is returned
        ' as is.
        If strSelect.Length > 0 Then
            strSelect = Microsoft.VisualBasic.Left(strSelect, Len(strSelect) - 2) & " "
        End If
        Return strSelect
    End Function
#End Region
#Region "Remove Lock"
    Private Sub RemoveRecordLocks() Handles rbcmdRemoveLocks.Click
        Dim f As New frmLocks
        f.ShowDialog()
    End Sub
#End Region
#Region "Default Column Order"
    ''' <summary>
    ''' Lets the user set the default column order under a "Columns" lock. The lock is released
    ''' after the dialog closes, then the grid reloads with the new order.
    ''' </summary>
    Private Sub OrderColumns()
        'ensure new records are not created while setting default column order!
        Dim objLock As New clsLocks("Columns")
        If objLock.Locked = True Then
            objLock = Nothing
            Exit Sub
        End If
        objLock.LockRecord("Columns", "Columns", "")

        Dim f As New frmColumnSelect
        ' ProjectID 0 is the value BuildSelect treats as using the defaultcolumns table.
        f.ProjectID = 0
        f.lblProjectName.Text = "(All)"
        f.lblHdr.Text = "Default Column Order"

        f.ShowDialog()

        objLock.UnLockRecord("Columns")
        objLock = Nothing
        GetSamples()
        Me.SetLastSampleCheck()
    End Sub
#End Region
#Region "Dispose"
    ''' <summary>
    ''' Permanently disposes each listed sample, asking for a reason when disposal reasons exist. It
    ''' updates records, history, sub-locations and grid panels.
    ''' </summary>
    Private Sub DisposeSamples(ByVal alngSampleID() As Long)
        'Dispose of specified sample
        Dim lngSampleID As Integer
        If IsNothing(alngSampleID) Then
            Exit Sub
        End If
        If LocationSelected = "Dalritro / Disposed" Then
            MsgBox("These samples are already disposed!", MsgBoxStyle.OkOnly, "Cannot dispose samples!")
            Exit Sub
        End If
        If Me.MultipleItemWarning() = MsgBoxResult.No Then
            Exit Sub
        End If
        If MsgBox("DISPOSING OF A SAMPLE IS PERMANENT!" & vbNewLine & vbNewLine & "Are you sure you want to dispose of the selected samples?", MsgBoxStyle.YesNo, "DISPOSE SAMPLES?") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The reasons query differs by database only in quoting the type column: MSSQL and ACCESS
        ' bracket it, MYSQL does not.
        Dim strSQL As String = Nothing
        If DbType = "MSSQL" Then
            strSQL = "select id from reasons where [type]='disp';"
        End If
        If DbType = "MYSQL" Then
            strSQL = "select id from reasons where type='disp';"
        End If
        If DbType = "ACCESS" Then
            strSQL = "select id from reasons where [type]='disp';"
        End If

        Dim strReason As String = ""
        ' With no disposal reasons defined, a second capitalised confirmation is asked instead.
        ' Otherwise frmDispose must return a reason, and an empty one cancels the whole action.
        If AreThereRecords(strSQL) = 0 Then
            If MsgBox("ARE YOU SURE YOU WANT TO DISPOSE OF THE SELECTED SAMPLES?" & vbNewLine & vbNewLine & "THIS ACTION CANNOT BE UNDONE!", MsgBoxStyle.YesNo, "DISPOSE SAMPLES?") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            Dim frm As New frmDispose
            frm.ShowDialog()
            strReason = frm.Reason

            If strReason = "" Then
                MsgBox("You must select a reason for Disposing of the selected sample(s)!", MsgBoxStyle.OkOnly, "Cannot dispose of sample(s)!")
                Exit Sub
            End If
        End If

        Dim lngAlreadyDisposed As Boolean = False
        Dim lngLockDisposed As Boolean = False
        Dim lngBookedIn As Boolean = False
        Dim objsample As Sample
        ' The disposein setting lets booked-in samples be disposed; when it is false, only
        ' booked-out samples pass.
        Dim BookInDispose As Boolean = GetField("select disposein from settings;", "disposein", "bln", False)

        pBar.Maximum = alngSampleID.Length + 1
        pBar.Value = 0
        pBar.Visible = True
        For lngSampleID = 0 To alngSampleID.Length - 1
            objsample = New Sample(alngSampleID(lngSampleID))
            If BookInDispose Or objsample.BookInOut = "OUT" Then
                If objsample.Disposed = False Then
                    If objsample.Locked = False Then
                        ' A disposed sample is moved to "Dalritro / Disposed" with its
                        ' sub-location and MySamples cleared. BookIn and RetireSample refuse to
                        ' work in that location.
                        objsample.Disposed = True
                        objsample.Location = "Dalritro / Disposed"
                        objsample.SubLocation = ""
                        objsample.MySamples = ""
                        objsample.Save()

                        ' The sample's number is cleared from sublocations only for MSSQL and
                        ' MYSQL databases.
                        If DbType = "MSSQL" Or DbType = "MYSQL" Then
                            DoSql("update sublocations set samplenumber=null where samplenumber='" & SqlTxt(objsample.Number) & "';", False)
                        End If
                        ' An empty reason means the no-reasons path was taken, so the history
                        ' entry carries no reason line.
                        If strReason = "" Then
                            AddHistory(objsample.Number, "Disposed", "Sample Disposed", "", "")
                        Else
                            AddHistory(objsample.Number, "Disposed", "Sample Disposed" & vbNewLine & "Reason: " & strReason, "", "")
                        End If

                    Else
                        lngLockDisposed = True
                    End If
                Else
                    lngAlreadyDisposed = True
                End If
            Else
                lngBookedIn = True
            End If

            ' In grid view, any panel holding this sample's ID is turned back into an empty slot.
            ' Its labels are removed, the empty image is set, and its drag-source handlers are
            ' swapped for drop-target handlers, so new samples can be dropped there.
            If radGrid.Checked = True Then
                ' The empty-slot image is loaded from the icons folder under the application
                ' start-up path, once for each sample in the loop.
                Dim imgEmpty As Image = Image.FromFile(Application.StartupPath & "/icons/location_empty.png")
                For Each x As DragDropPanel In tlpBox.Controls
                    If x.SampleID = objsample.ID Then
                        x.BackColor = Control.DefaultBackColor
                        x.BackgroundImage = imgEmpty
                        x.Empty = True
                        x.AllowDrop = True
                        x.Selected = False
                        RemoveHandler x.MouseEnter, AddressOf PanelMouseEnter
                        x.Controls.Remove(x.Controls("lblSampNo" & x.SubLocation))
                        x.Controls.Remove(x.Controls("lblBookInOut" & x.SubLocation))
                        RemoveHandler x.MouseDown, AddressOf PanelMouseDown
                        RemoveHandler x.MouseMove, AddressOf PanelMouseMove
                        AddHandler x.DragEnter, AddressOf PanelDragEnter
                        AddHandler x.DragDrop, AddressOf PanelDragDrop
                        AddEmptyLabel(x, x.SubLocation)
                    End If
                Next
            End If
            pBar.Value += 1
        Next
        pBar.Visible = False

        If lngBookedIn = True Then
            MsgBox("Some samples could not be disposed as they are currently booked in!", MsgBoxStyle.OkOnly, "Could not dispose all samples!")
        End If
        If lngLockDisposed = True Then
            MsgBox("Some samples could not be disposed as the records are currently locked!", MsgBoxStyle.OkOnly, "Could not dispose all samples!")
        End If
        If lngAlreadyDisposed = True Then
            MsgBox("Some samples could not be disposed as they are already disposed!", MsgBoxStyle.OkOnly, "Could not dispose all samples!")
        End If
        GetSamples()
        Me.SetLastSampleCheck()
    End Sub
    ''' <summary>
    ''' Disposes every sample sharing the batch number of the selected grid row, writing directly to
    ''' the database with no reason prompt.
    ''' </summary>
    Private Sub DisposeBatch() Handles rbcmdBatchDispose.Click
        'Dispose of specified sample
        Dim lngSampleID As Long
        If grdSamples.Row < 0 Then
            Exit Sub
        End If

        lngSampleID = grdSamples.Item(grdSamples.Row, "ID")

        Dim strBatchNumber As String = GetField("select batchnumber from samples where id=" & lngSampleID & ";", "BatchNumber", "str", False)

        If strBatchNumber.Length = 0 Then
            MsgBox("The selected sample does not have a batch number.", MsgBoxStyle.Exclamation, "Dispose Batch")
            Exit Sub
        End If

        If MsgBox("Batch number  " & strBatchNumber & vbNewLine & vbNewLine & "All samples with this batch number will be disposed of!" & vbNewLine & vbNewLine & "Are you sure you want to dispose of this batch?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Dispose Batch") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim LockDispose As Boolean = False
        ' As in DisposeSamples, disposein decides whether booked-in batch members may be disposed.
        ' Members that are not allowed are skipped without a message.
        Dim BookInDispose As Boolean = GetField("select disposein from settings;", "disposein", "bln", False)

        Dim objRecords As DataTable = GetDataTable("select * from samples where batchnumber='" & SqlTxt(strBatchNumber) & "';")
        Dim objRecord As DataRow
        Dim objLock As clsLocks

        For Each objRecord In objRecords.Rows
            If Not Convert.ToBoolean(objRecord("Disposed")) Then
                If BookInDispose Or objRecord("BookInOut") = "OUT" Then
                    ' The lock is checked through clsLocks with the same "S" plus eight-digit key
                    ' as EditSample. A locked sample is skipped and reported once after the loop.
                    objLock = New clsLocks("S" & Format(objRecord("ID"), "00000000"))
                    If objLock.Locked = False Then
                        ' The disposed flag, location and sub-location are set in one update. The
                        ' history entry has no reason, since no reason is asked for here.
                        DoSql("update samples set disposed=1, location='Dalritro / Disposed', sublocation=null where id=" & objRecord("ID") & ";", False)
                        If DbType = "MSSQL" Or DbType = "MYSQL" Then
                            DoSql("update sublocations set samplenumber=null where samplenumber='" & SqlTxt(objRecord("samplenumber").ToString) & "';", False)
                        End If
                        AddHistory(objRecord("samplenumber"), "Disposed", "Sample Disposed", "", "")
                    Else
                        LockDispose = True
                    End If
                End If
            End If
        Next
        objRecord = Nothing
        objRecords = Nothing

        If LockDispose = True Then
            MsgBox("Some samples could not be disposed as the records are currently locked!", MsgBoxStyle.Information, "Could not dispose all samples!")
        End If

        GetSamples()
        Me.SetLastSampleCheck()
    End Sub
#End Region
End Class
