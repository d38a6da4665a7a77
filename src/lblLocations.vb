' Compiles database tables into delimited text files in the user's local application data folder
' and copies them to a connected mobile device. On load the form fills the open-audit list and the
' location combo, counts what the current selection would send, and starts a status timer. The
' timer calls SetStatus, which enables Compile only when the device is connected and its
' Locked.dat file exists. CompileFiles builds one file per table through AddField into the shared
' str buffer. Only a finished compile enables Send, and SendData deletes the device's old files
' and copies the new ones. The ExitCompile flag, set by Exit, is polled inside those loops to stop
' work early.
Partial Public Class lblLocations

    ''' <summary>
    ''' Shared buffer for the file being built. AddField appends to it, each table section resets it
    ''' before its rows and saves it after, and GetFilesSize adds its current length to the
    ''' displayed total, so a table still in memory during a compile is counted too.
    ''' </summary>
    Dim str As String
    ''' <summary>
    ''' Written after every field, including the last field of a record. For example, a record with
    ''' fields "7" and "A1" becomes 7, etb, A1, etb, etx.
    ''' </summary>
    Dim etb As String = Char.ConvertFromUtf32(23)
    ''' <summary>
    ''' Appended once per row after the row's final field separator, so it marks the end of each
    ''' record.
    ''' </summary>
    Dim etx As String = Char.ConvertFromUtf32(3)
    ''' <summary>
    ''' Set only by the Exit button. Each compile loop and each send step checks it after
    ''' Application.DoEvents and returns at once, so a click handled during DoEvents stops the work
    ''' at the next check.
    ''' </summary>
    Dim ExitCompile As Boolean = False

    ''' <summary>
    ''' Leftover files are deleted before anything is compiled. Audits and locations are loaded
    ''' before the counts because GetLocationNos reads cboLocations.Text. Setting the combo's
    ''' SelectedIndex in GetLocations also raises SelectedIndexChanged, so the counts are worked out
    ''' there as well. Status polling starts last, once the controls are filled.
    ''' </summary>
    Private Sub frmPortableSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        modForms.SetHeader(Me)
        DeleteFiles()
        GetAudits()
        GetLocations()
        GetLocationNos()
        tmrMobileStatus.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs however the form is closed. It removes the compiled files and drops the device
    ''' connection, so no compiled set carries over to the next time the form opens.
    ''' </summary>
    Private Sub frmPortableSend_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DeleteFiles()
        modPortable.DisconnectPortable()
    End Sub

    ''' <summary>
    ''' Lists only audits whose status is 'open', by description. CompileFiles later looks up each
    ''' checked item's row by this description text.
    ''' </summary>
    Private Sub GetAudits()
        lstAudits.Items.Clear()
        ' A zero result means the audits table has no rows of any status, so the list stays empty
        ' and the filtered query is skipped.
        If AreThereRecords("select id from audits;") = 0 Then Exit Sub
        Dim dt As DataTable = GetDataTable("select description from audits where status='open' order by description;")
        For Each r As DataRow In dt.Rows
            lstAudits.Items.Add(r.Item("Description"))
        Next
        dt = Nothing
    End Sub

    'get locations
    Private Sub GetLocations()
        ' Lists every location by its full longlocation text. The sample, location and sublocation
        ' queries and the counts all match against this text.
        cboLocations.Items.Clear()
        Dim dt As DataTable = GetDataTable("select longlocation from locations order by longlocation;")
        For Each r As DataRow In dt.Rows
            cboLocations.Items.Add(r.Item("longlocation"))
        Next
        dt = Nothing
        ' Needs at least one location row. Selecting index 0 raises SelectedIndexChanged, which
        ' disables Send and recounts for the first location.
        cboLocations.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The flag is set before Close so that a compile or send loop still running, which resumes
    ''' through DoEvents, returns at its next check instead of carrying on against a closing form.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ExitCompile = True
        Me.Close()
    End Sub

    'compile the data for download to pocket pc
    Private Sub cmdCompile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompile.Click
        ' Confirmation is asked only in all-locations mode. Answering No returns before any file
        ' is deleted or built.
        If chkAll.Checked = True Then
            If MsgBox("Compiling all locations for download may take some time." & vbNewLine & vbNewLine & "Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Compile all locations?") = MsgBoxResult.No Then Exit Sub
        End If
        CompileFiles()
    End Sub

    'check the status of the devices connection and file copying
    Private Sub SetStatus()

        ' Both labels are reset to red and empty on each tick, and each branch below then sets
        ' only what applies. In the branches shown here, Send is only ever disabled. It is enabled
        ' only at the end of CompileFiles.
        lblPortable.ForeColor = Color.Red
        lblLocked.ForeColor = Color.Red
        lblPortable.Text = ""
        lblLocked.Text = ""

        'make sure the device is still there
        If modPortable.IsDevicePresent = True Then
            lblPortable.Text = "Mobile device is present."

            'make sure the device is still connected
            If modPortable.IsConnected = True Then
                lblPortable.Text = "Mobile device is connected."
                lblPortable.ForeColor = Color.DarkGreen
                ' The device app signals that it is in its transfer screen by the presence of this
                ' file in strMobileAppFolder. Compile becomes available only in that case.
                If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "Locked.dat") = True Then
                    lblLocked.Text = "Device is in the Transfer screen."
                    lblLocked.ForeColor = Color.DarkGreen
                    cmdCompile.Enabled = True
                Else
                    lblLocked.Text = "Device is not in the Transfer screen."
                    cmdCompile.Enabled = False
                    cmdSend.Enabled = False
                End If
            Else
                'we are not already connected so look for the portable
                If modPortable.ConnectPortable = True Then
                    lblPortable.Text = "Mobile device is connected."
                Else
                    lblPortable.Text = "Mobile device is present but Dalritro could not connect to it."
                    cmdCompile.Enabled = False
                    cmdSend.Enabled = False
                End If
            End If
        Else
            lblPortable.Text = "No mobile device present."
            cmdCompile.Enabled = False
            cmdSend.Enabled = False
        End If

        ' Lets the label changes repaint, and lets other pending messages run, before the tick
        ' returns.
        Application.DoEvents()

    End Sub

    'compile the files to copy to the pocket pc
    Private Sub CompileFiles()

        'delete residual files
        DeleteFiles()

        ' Builds the files in a fixed order: samples, columns, userfields, locations, sublocations
        ' (not for ACCESS), projectusers, settings, users, audits, reasons, projects. Each section
        ' queries a table, resets the progress bar to its row count, writes every row as
        ' etb-separated fields ending in etx, and saves str to LocalUserAppDataPath. An
        ' ExitCompile check returns straight out of the method. The current section is then not
        ' saved, and the controls and timers are left as the disable step set them.
        Dim r As DataRow
        Dim dt As DataTable
        Dim strSearch As String = ""
        Dim v As Object

        'put in a check for users set up to use the mobile before downloading
        If modADO.AreThereRecords("select id from users where canportable <> 0;") = 0 Then
            MsgBox("There are no users setup up to use the portable.", MsgBoxStyle.Exclamation, "Cannot compile download data")
            Exit Sub
        End If

        'make sure there are samples to download
        If lblSamples.Text = "0" Then
            MsgBox("There are no samples in this location.", MsgBoxStyle.Exclamation, "Cannot compile sample data")
            Exit Sub
        End If

        'disable some functions
        cmdCompile.Enabled = False
        cmdSend.Enabled = False
        cmdLocationTree.Enabled = False
        cboLocations.Enabled = False
        chkSubs.Enabled = False
        chkAll.Enabled = False
        lstAudits.Enabled = False
        tmrFiles.Enabled = True
        ' Status polling would enable Compile again mid-compile, so it waits until the end.
        tmrMobileStatus.Enabled = False

        dt = Nothing
        r = Nothing

        ' Cleared because an earlier compile stopped by Exit can leave a partly built table in the
        ' buffer.
        str = ""

        'samples
        If chkAll.Checked = True Then
            dt = GetDataTable("select * from samples order by location, samplenumber;")
        ElseIf chkSubs.Checked = True Then
            dt = GetDataTable("select * from samples where location='" & SqlTxt(cboLocations.Text) & "' OR location like '" & CleanLike(cboLocations.Text) & " /%' order by location, samplenumber;")
        Else
            dt = GetDataTable("select * from samples where location='" & SqlTxt(cboLocations.Text) & "' order by samplenumber;")
        End If

        ' The bar maximum equals the row count and each row adds one, so the bar is full when the
        ' last row is written.
        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0
        pbar.Visible = True

        For Each r In dt.Rows
            ' MSSQL and MYSQL rows supply the real sublocation column. The ACCESS branch writes an
            ' empty field in the same position, so every sample record has the same field order,
            ' 39 fields in all: 6 here plus 33 below.
            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                AddField(r.Item("id").ToString)
                ' Values passed without ToString are converted by AddField, which writes a DBNull
                ' as an empty field.
                AddField(r.Item("samplenumber"))
                AddField(r.Item("location"))
                AddField(r.Item("sublocation").ToString)
                AddField(r.Item("batchnumber").ToString)
                AddField(r.Item("sampletype"))
            End If
            If DbType = "ACCESS" Then
                AddField(r.Item("id").ToString)
                AddField(r.Item("samplenumber"))
                AddField(r.Item("location"))
                AddField("")
                AddField(r.Item("batchnumber").ToString)
                AddField(r.Item("sampletype"))
            End If

            ' Common tail of each sample record: 13 named columns followed by user01 through
            ' user20, in this fixed order.
            AddField(r.Item("externalref").ToString)
            AddField(r.Item("mass").ToString)
            AddField(r.Item("measurement"))
            AddField(r.Item("reagent").ToString)
            AddField(r.Item("introdatetime"))
            AddField(r.Item("bookinout"))
            AddField(r.Item("lastbookout").ToString)
            AddField(r.Item("lastbookin").ToString)
            AddField(r.Item("project"))
            AddField(r.Item("notes").ToString)
            AddField(r.Item("parent").ToString)
            AddField(r.Item("retired").ToString)
            AddField(r.Item("disposed").ToString)
            AddField(r.Item("user01").ToString)
            AddField(r.Item("user02").ToString)
            AddField(r.Item("user03").ToString)
            AddField(r.Item("user04").ToString)
            AddField(r.Item("user05").ToString)
            AddField(r.Item("user06").ToString)
            AddField(r.Item("user07").ToString)
            AddField(r.Item("user08").ToString)
            AddField(r.Item("user09").ToString)
            AddField(r.Item("user10").ToString)
            AddField(r.Item("user11").ToString)
            AddField(r.Item("user12").ToString)
            AddField(r.Item("user13").ToString)
            AddField(r.Item("user14").ToString)
            AddField(r.Item("user15").ToString)
            AddField(r.Item("user16").ToString)
            AddField(r.Item("user17").ToString)
            AddField(r.Item("user18").ToString)
            AddField(r.Item("user19").ToString)
            AddField(r.Item("user20").ToString)
            ' Closes the sample record after its 39th field separator.
            str &= etx
            pbar.Value += 1
            ' DoEvents keeps the form painted and lets an Exit click be handled. The check after
            ' it returns before this table's file is saved.
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        ' Each table is written to its own file, and the buffer is emptied so the next table
        ' starts clean.
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\samples.dnl")
        str = ""

        ' Columns, userfields, projectusers, settings, reasons and projects are sent in full,
        ' whatever location scope is selected.
        dt = GetDataTable("select * from columns;")

        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0

        'columns
        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("colcaption").ToString)
            AddField(r.Item("colname").ToString)
            AddField(r.Item("colorder").ToString)
            AddField(r.Item("colshow").ToString)
            AddField(r.Item("projectid").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\columns.dnl")
        str = ""

        dt = GetDataTable("select * from userfields;")

        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0

        'user fields
        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("fieldname").ToString)
            AddField(r.Item("fieldtext").ToString)
            AddField(r.Item("projectid").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\userfields.dnl")

        'locations
        Dim strType As String = ""

        ' chkAll takes precedence because its assignment comes last. With both boxes checked the
        ' result is "all", and chkAll's handler keeps chkSubs checked whenever chkAll is checked.
        If chkSubs.Checked = True And chkAll.Checked = False Then strType = "subs"
        If chkSubs.Checked = False And chkAll.Checked = False Then strType = "equals"
        If chkAll.Checked = True Then strType = "all"

        str = ""

        ' Locations use the same three scopes as samples, matched on longlocation and including
        ' children below the selected location in "subs" mode.
        If strType = "all" Then
            dt = GetDataTable("select * from locations order by longlocation;")
        End If
        If strType = "subs" Then
            dt = GetDataTable("select * from locations where longlocation='" & SqlTxt(cboLocations.Text) & "' OR longlocation like '" & CleanLike(cboLocations.Text) & " /%' order by longlocation;")
        End If
        If strType = "equals" Then
            dt = GetDataTable("select * from locations where longlocation='" & SqlTxt(cboLocations.Text) & "' order by longlocation;")
        End If

        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0

        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("locationid").ToString)
            AddField(r.Item("location").ToString)
            AddField(r.Item("longlocation").ToString)
            AddField(r.Item("base").ToString)
            AddField(r.Item("parent").ToString)
            AddField(r.Item("locationtype").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\locations.dnl")

        ' Sublocations are built only for non-ACCESS back ends. This matches the empty sublocation
        ' field written for ACCESS samples, and the ACCESS skips in SendData and GetLocationNos.
        If DbType <> "ACCESS" Then

            'sublocations
            str = ""

            If strType = "all" Then
                dt = GetDataTable("select * from sublocations order by location;")
            End If
            If strType = "subs" Then
                dt = GetDataTable("select * from sublocations where location='" & SqlTxt(cboLocations.Text) & "' OR location like '" & CleanLike(cboLocations.Text) & " /%' order by location;")
            End If
            If strType = "equals" Then
                dt = GetDataTable("select * from sublocations where location='" & SqlTxt(cboLocations.Text) & "' order by location;")
            End If

            pbar.Maximum = dt.Rows.Count
            pbar.Value = 0

            For Each r In dt.Rows
                AddField(r.Item("id").ToString)
                AddField(r.Item("locationid").ToString)
                AddField(r.Item("location").ToString)
                AddField(r.Item("xy").ToString)
                AddField(r.Item("samplenumber").ToString)
                str &= etx
                pbar.Value += 1
                Application.DoEvents()
                If ExitCompile = True Then Exit Sub
            Next
            modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\sublocations.dnl")

        End If

        'projectusers
        str = ""
        ' Written in full, one record of id, username and project per row.
        dt = GetDataTable("select * from projectusers;")
        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0
        For Each r In dt.Rows
            AddField(r.Item("id").ToString())
            AddField(r.Item("username").ToString())
            AddField(r.Item("project").ToString())
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\projectusers.dnl")

        'settings
        str = ""
        dt = GetDataTable("select * from settings;")
        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0
        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("advancedsecurity").ToString)
            AddField(r.Item("newsamplein").ToString)
            AddField(r.Item("editsamplein").ToString)
            AddField(r.Item("splitsamplein").ToString)
            AddField(r.Item("splitchildin").ToString)
            AddField(r.Item("splitoriginalin").ToString)
            AddField(r.Item("retirein").ToString)
            AddField(r.Item("disposein").ToString)
            AddField(r.Item("dropdownedit").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\settings.dnl")

        'users
        str = ""
        ' The same filter is written per back end. Access stores booleans as true/false, while
        ' MSSQL and MYSQL compare with 1/0. Only users who may use the portable and are not
        ' deleted are written, each with the userpassword column as stored.
        If DbType = "MSSQL" Then dt = GetDataTable("select * from users where canportable=1 and deleted=0;")
        If DbType = "MYSQL" Then dt = GetDataTable("select * from users where canportable=1 and deleted=0;")
        If DbType = "ACCESS" Then dt = GetDataTable("select * from users where canportable=true and deleted=false;")
        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0
        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("username").ToString)
            AddField(r.Item("userpassword").ToString)
            AddField(r.Item("lockedout").ToString)
            AddField(r.Item("canadmin").ToString)
            AddField(r.Item("canretiresamples").ToString)
            AddField(r.Item("canbookout").ToString)
            AddField(r.Item("canbookin").ToString)
            AddField(r.Item("canmove").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\users.dnl")

        'audits
        str = ""

        ' One record is written per checked audit, with its row fetched by description. The
        ' description, location and includesubs values are passed as objects, so a DBNull among
        ' them becomes an empty field. This loop does not move the progress bar.
        If lstAudits.CheckedItems.Count > 0 Then
            For Each v In lstAudits.CheckedItems
                r = GetDataRow("select * from audits where description='" & SqlTxt(v.ToString) & "';", False)
                AddField(r.Item("id").ToString)
                AddField(r.Item("description"))
                AddField(r.Item("location"))
                AddField(r.Item("includesubs"))
                str &= etx
                Application.DoEvents()
                If ExitCompile = True Then Exit Sub
            Next

        End If
        ' With no audits checked the buffer is empty and is still saved.
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\audits.dnl")

        'reasons
        str = ""

        ' Only reasons of type 'Disp' are sent.
        dt = GetDataTable("select * from reasons where type='Disp';")
        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0
        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("reason").ToString)
            AddField(r.Item("type").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\reasons.dnl")

        'projects
        str = ""

        ' Only the id and title of each project are sent, two fields per record.
        dt = GetDataTable("select id, projecttitle from projects;")
        pbar.Maximum = dt.Rows.Count
        pbar.Value = 0
        For Each r In dt.Rows
            AddField(r.Item("id").ToString)
            AddField(r.Item("projecttitle").ToString)
            str &= etx
            pbar.Value += 1
            Application.DoEvents()
            If ExitCompile = True Then Exit Sub
        Next
        modFiles.SaveTextFile(str, Application.LocalUserAppDataPath & "\projects.dnl")
        str = ""

        ' Send is enabled only here, after every section has been saved. chkSubs stays disabled
        ' while chkAll is checked, matching chkAll's handler.
        pbar.Visible = False

        'enable some functions
        cmdSend.Enabled = True
        cmdLocationTree.Enabled = True
        cboLocations.Enabled = True
        chkAll.Enabled = True
        If chkAll.Checked = False Then chkSubs.Enabled = True
        lstAudits.Enabled = True
        ' File-size refresh stops once building is done, and device status polling resumes.
        tmrFiles.Enabled = False
        tmrMobileStatus.Enabled = True

        ' A final size total is shown before the completion message, once every file is saved and
        ' the buffer is empty.
        GetFilesSize()

        MsgBox("The data has been compiled." & vbNewLine & "You may now upload the data to the device.", MsgBoxStyle.Information, "Data ready for upload")

    End Sub

    ''' <summary>
    ''' Appends the value and then etb. A DBNull adds nothing but the separator, so empty columns
    ''' still keep their position. For example, "A" adds A then etb, and DBNull.Value adds etb
    ''' alone. Other objects are turned into text by VB string concatenation.
    ''' </summary>
    Private Sub AddField(ByVal s As Object)
        If IsDBNull(s) = False Then str &= s
        str &= etb
    End Sub

    ''' <summary>
    ''' Deletes each listed file by path under AppPath(), one call per file. It is called at load,
    ''' before each compile and on close.
    ''' </summary>
    Private Sub DeleteFiles()
        modFiles.DeleteFileBlind(AppPath() & "\samples.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\columns.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\locations.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\sublocations.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\projectusers.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\settings.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\users.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\audits.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\auditdata.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\userfields.dnl")
        modFiles.DeleteFileBlind(AppPath() & "\reasons.dnl")
    End Sub

    'send the data to the pocket pc
    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        SendData()
    End Sub


    Private Sub SendData()

        ' Polling is stopped so SetStatus cannot reconnect or toggle buttons during the transfer.
        ' The Finally block turns it back on on every exit path, including the Exit Sub returns
        ' inside the Try.
        tmrMobileStatus.Enabled = False

        Dim errored As Boolean = False
        Dim strErrors As String = ""

        'work out how many files to send
        pbar.Maximum = 22
        pbar.Value = 0
        pbar.Visible = True

        Try
            'connect the portable
            If modPortable.ConnectPortable = True Then

                'see if the portable is still in transfer mode
                If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "locked.dat") = False Then
                    MsgBox("The portable must be in the transfer screen before sending data!", MsgBoxStyle.Exclamation, "Cannot transfer data!")
                    pbar.Visible = False
                    Exit Sub
                Else
                    'do the tranfer

                    'delete old files                
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "samples.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "samples.dnl") = False Then
                            MsgBox("Unable to delete the remote sample file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "audits.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "audits.dnl") = False Then
                            MsgBox("Unable to delete the remote audits file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "columns.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "columns.dnl") = False Then
                            MsgBox("Unable to delete the remote columns file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "userfields.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "userfields.dnl") = False Then
                            MsgBox("Unable to delete the user fields file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If


                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "locations.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "locations.dnl") = False Then
                            MsgBox("Unable to delete the remote locations file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If DbType <> "ACCESS" Then
                        If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "sublocations.dnl") = True Then
                            If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "sublocations.dnl") = False Then
                                MsgBox("Unable to delete the remote sub locations file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                                errored = True
                            End If
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "projectusers.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "projectusers.dnl") = False Then
                            MsgBox("Unable to delete the remote projectusers file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "settings.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "settings.dnl") = False Then
                            MsgBox("Unable to delete the remote settings file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "users.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "users.dnl") = False Then
                            MsgBox("Unable to delete the remote users file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    pbar.Value += 1
                    If modPortable.PortableFileExists(modPortable.strMobileAppFolder & "projects.dnl") = True Then
                        If modPortable.DeletePortableFile(modPortable.strMobileAppFolder & "projects.dnl") = False Then
                            MsgBox("Unable to delete the remote projects file.", MsgBoxStyle.Exclamation, "Cannot upload data!")
                            errored = True
                        End If
                    End If

                    'copy new files
                    pbar.Value += 1
                    ' Copies happen only after a clean delete phase. Each failed copy is added to
                    ' strErrors and the rest are still attempted.
                    If errored = False Then

                        ' Samples are copied without an existence check. Audits, below, are copied
                        ' only if the local file exists.
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\samples.dnl", modPortable.strMobileAppFolder & "samples.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy samples.dnl" & vbNewLine
                        End If


                        'audits
                        pbar.Value += 1
                        Application.DoEvents()
                        ' Exit during a send returns here. Finally still runs, so polling resumes,
                        ' but the progress bar stays visible.
                        If ExitCompile = True Then Exit Sub
                        If FileExists(Application.LocalUserAppDataPath & "\audits.dnl") = True Then
                            If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\audits.dnl", modPortable.strMobileAppFolder & "audits.dnl") = False Then
                                errored = True
                                strErrors &= "Could not copy audits.dnl" & vbNewLine
                            End If
                        End If

                        'columns
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\columns.dnl", modPortable.strMobileAppFolder & "columns.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy columns.dnl" & vbNewLine
                        End If


                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\userfields.dnl", modPortable.strMobileAppFolder & "userfields.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy userfields.dnl" & vbNewLine
                        End If

                        'locations
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\locations.dnl", modPortable.strMobileAppFolder & "locations.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy locations.dnl" & vbNewLine
                        End If

                        'sublocations
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If DbType <> "ACCESS" Then
                            If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\sublocations.dnl", modPortable.strMobileAppFolder & "sublocations.dnl") = False Then
                                errored = True
                                strErrors &= "Could not copy sublocations.dnl" & vbNewLine
                            End If
                        End If

                        'projectusers
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\projectusers.dnl", modPortable.strMobileAppFolder & "projectusers.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy projectusers.dnl" & vbNewLine
                        End If

                        'settings
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\settings.dnl", modPortable.strMobileAppFolder & "settings.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy settings.dnl" & vbNewLine
                        End If

                        'users
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\users.dnl", modPortable.strMobileAppFolder & "users.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy users.dnl" & vbNewLine
                        End If

                        'reasons
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\reasons.dnl", modPortable.strMobileAppFolder & "reasons.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy reasons.dnl" & vbNewLine
                        End If

                        'projects
                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\projects.dnl", modPortable.strMobileAppFolder & "projects.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy projects.dnl" & vbNewLine
                        End If


                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        ' settings.dnl is copied a second time under the name
                        ' downloadcomplete.dnl, after every other copy has been attempted. The
                        ' file therefore appears on the device only once the rest of the set has
                        ' been sent.
                        If modPortable.CopyFileToDevice(Application.LocalUserAppDataPath & "\settings.dnl", modPortable.strMobileAppFolder & "downloadcomplete.dnl") = False Then
                            errored = True
                            strErrors &= "Could not copy downloadcomplete.dnl" & vbNewLine
                        End If

                        pbar.Value += 1
                        Application.DoEvents()
                        If ExitCompile = True Then Exit Sub
                        ' One summary message covers the copy phase, listing every file that could
                        ' not be copied.
                        If errored = False Then
                            MsgBox("Data upload completed successfully.", MsgBoxStyle.Information, "Upload complete")
                        Else
                            MsgBox("Upload failed!" & vbNewLine & vbNewLine & strErrors, MsgBoxStyle.Exclamation, "Upload failed")

                        End If
                    End If
                End If

            Else
                ' The connection made at the start of the send failed, so nothing was deleted or
                ' copied.
                MsgBox("Failed to connect to the mobile device!", MsgBoxStyle.Exclamation, "Upload failed")
            End If
            pbar.Visible = False

        Catch ex As Exception
            ' Any exception in the transfer is shown in full. The hide-bar step above is skipped
            ' in that case, and Finally restores polling.
            MsgBox(ex.ToString)
        Finally
            tmrMobileStatus.Enabled = True
        End Try


    End Sub

    ''' <summary>
    ''' Opens the location tree modally and then reads the shared MoveLocation value. Empty means
    ''' nothing was chosen. Selecting the item raises SelectedIndexChanged, which recounts and
    ''' disables Send. Any exception from the assignment is ignored, and MoveLocation is cleared so
    ''' a later opening does not reuse it.
    ''' </summary>
    Private Sub cmdLocationTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocationTree.Click
        Dim frm As New frmLocations
        frm.ShowDialog()
        frm = Nothing
        If MoveLocation = "" Then Exit Sub
        Try
            cboLocations.SelectedItem = MoveLocation
        Catch
        End Try
        MoveLocation = ""
    End Sub

    ''' <summary>
    ''' A new location makes any compiled files stale, so Send waits for the next compile.
    ''' </summary>
    Private Sub cboLocations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocations.SelectedIndexChanged
        cmdSend.Enabled = False
        GetLocationNos()
    End Sub

    'get the total number of locations and samples to upload 
    Private Sub GetLocationNos()
        ' The selected location counts as 1 to begin with. In exact mode its sublocations are
        ' added. In subs mode the matching-locations count already includes the selected location,
        ' so 1 is taken off. For example, "Store" with "Store / A" and "Store / B" matches 3,
        ' giving 1 + 3 - 1 = 3, before sublocations are added. Sample counts use the same patterns
        ' as CompileFiles.
        Dim intLocationNo As Integer = 0
        Dim intSampleNo As Integer = 0

        intLocationNo = 1

        If chkSubs.Checked = False And chkAll.Checked = False Then
            If DbType <> "ACCESS" Then
                intLocationNo += GetAgregate("select count(*) from sublocations where location ='" & SqlTxt(cboLocations.Text) & "';", False)
            End If
            intSampleNo += GetAgregate("select count(*) from samples where location='" & SqlTxt(cboLocations.Text) & "';", False)
        End If

        If chkSubs.Checked = True And chkAll.Checked = False Then
            intLocationNo = intLocationNo + GetAgregate("select count(*) from locations where longlocation='" & SqlTxt(cboLocations.Text) & "' OR longlocation like '" & CleanLike(cboLocations.Text) & " /%';", False) - 1
            intSampleNo += GetAgregate("select count(*) from samples where location='" & SqlTxt(cboLocations.Text) & "' OR location like '" & CleanLike(cboLocations.Text) & " /%';", False)

            If DbType <> "ACCESS" Then
                ' This sublocation pattern is the name followed by any text, without the " /"
                ' separator that the location and sample counts use.
                intLocationNo += GetAgregate("select count(*) from sublocations where location like '" & CleanLike(cboLocations.Text) & "%';", False)
            End If
        End If

        If chkAll.Checked = True Then
            intLocationNo += GetAgregate("select count(*) from locations;", False)
            If DbType <> "ACCESS" Then
                intLocationNo += GetAgregate("select count(*) from sublocations;", False)
            End If
            intSampleNo += GetAgregate("select count(*) from samples;", False)
        End If

        ' Format with "###,###,###" turns zero into an empty string, so a zero sample count is
        ' written as the literal "0" that CompileFiles tests for.
        lblLocationNo.Text = Format(intLocationNo, "###,###,###")

        If intSampleNo = 0 Then
            lblSamples.Text = "0"
        Else
            lblSamples.Text = Format(intSampleNo, "###,###,###")
        End If
        ' Cleared because the earlier compile's size no longer describes the new selection.
        lblFileSize.Text = ""
    End Sub

    ''' <summary>
    ''' Widening or narrowing the scope changes what would be sent, so Send is disabled and the
    ''' counts are redone.
    ''' </summary>
    Private Sub chkSubs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSubs.CheckedChanged
        cmdSend.Enabled = False
        GetLocationNos()
    End Sub

    ''' <summary>
    ''' All mode forces sub-locations on and locks that box. Changing chkSubs.Checked here raises
    ''' its own handler, so the counts may be worked out twice.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        cmdSend.Enabled = False
        If chkAll.Checked = True Then
            chkSubs.Checked = True
            chkSubs.Enabled = False
        Else
            chkSubs.Enabled = True
        End If
        GetLocationNos()
    End Sub

    'get total file size
    Private Sub GetFilesSize()
        ' Adds the sizes of the compiled files in LocalUserAppDataPath, plus the character length
        ' of the in-memory buffer. During a compile the total therefore grows with the table still
        ' being built. After a compile the buffer is empty and only the saved files count.
        Dim intFileSize As Long = 0

        Dim strTempFolder As String = Application.LocalUserAppDataPath

        intFileSize += modFiles.GetFileSize(strTempFolder & "\samples.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\columns.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\locations.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\sublocations.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\projectusers.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\settings.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\users.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\audits.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\auditdata.dnl")
        intFileSize += modFiles.GetFileSize(strTempFolder & "\userfields.dnl")

        intFileSize += Len(str)

        lblFileSize.Text = Format(intFileSize, "###,###,###") & " bytes"
        lblFileSize.Refresh()
    End Sub

    ''' <summary>
    ''' This timer runs only while CompileFiles is building. It is enabled at the start and disabled
    ''' at the end of a full compile.
    ''' </summary>
    Private Sub tmrFiles_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFiles.Tick
        GetFilesSize()
    End Sub

    ''' <summary>
    ''' Polls the device state so that Compile is available only while the device is connected and
    ''' in its transfer screen.
    ''' </summary>
    Private Sub tmrMobileStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMobileStatus.Tick
        SetStatus()
    End Sub

    ''' <summary>
    ''' Wired to ItemCheck, which fires when an audit's check is about to change. That changes
    ''' audits.dnl, so Send waits for the next compile.
    ''' </summary>
    Private Sub lstAudits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAudits.ItemCheck
        cmdSend.Enabled = False
    End Sub

End Class
