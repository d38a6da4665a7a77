''' <summary>
''' Runs the startup checks that decide which database the application opens and whether it may run
''' at all. Startup first records the install path and compares the running version with the stored
''' one. It then takes a dealer-file, licence-file or demo route, using GetRemainingDemoDays and
''' GetLicenseFilePath for the demo and registration choices. Each route sets the module-level
''' DbType, IsDemo and NewVersionInstalled values. Only after that does it open the data connection
''' and, for licensed copies, reconcile the database version with the installed one. Any failure
''' shows a message and ends the process with End.
''' </summary>
Module modStartup


    Public Sub Startup()


        Try

            'these values are used by the CTP installer
            'because they run before this application
            'and need to know the path and current version
            '**************************************************
            SaveRegValue(INSTALL_PATH, Application.StartupPath)

            Dim RegVersion As String

            RegVersion = GetRegValue(CURRENT_VERSION)

            ' RegVersion is empty on a first run, so that case also counts as a new version.
            If Application.ProductVersion <> RegVersion Then NewVersionInstalled = True

            '**************************************************


            Dim Lic As New License
            Dim InvalidLicenseMessage As String
            Dim LicenseFileNotFound As String


            'If a deamo Deployment Manager file exists in the folder,
            'open it to overwrite existing values (e.g. DB type and connection string)

            If System.IO.File.Exists(Application.StartupPath & "\dalritro.dmm") Then

                ' GetDealer receives DbType as it stands after the dealer dialog closes.
                frmDealer.ShowDialog()
                Lic = Lic.GetDealer(DbType)

                ' If the connection cannot start, SaveDataConnection(False) is called.
                If InitDataConnection(True) = False Then
                    SaveDataConnection(False)
                End If

            Else
                Lic = Lic.GetCurrent
            End If


            If Lic.LicenseSaved Then

                If Lic.LicenseFileExists Then

                    If Lic.InvalidFile Then
                        InvalidLicenseMessage = "The license file contains invalid data:" & vbCrLf & Lic.LicenseFilePath & vbCrLf & vbCrLf
                        MsgBox(InvalidLicenseMessage, MsgBoxStyle.Critical, "License Validation")
                        SaveRegValue(LICENSE_FILE_PATH, "")
                        End 'Terminate on license error, unload process
                    Else

                        DbType = Lic.DatabaseType
                        ' rc is 1 only for an Access database whose connection fails to start.
                        ' Other database types are checked later by InitDataConnection(False).
                        Dim rc = If(DbType = "ACCESS" AndAlso Not InitDataConnection(True), 1, 0)

                        If rc Then
                            ' SaveDataConnection gets True when no Access path is stored yet, and
                            ' False when one is.
                            If GetRegValue(ACCESS_DB_PATH).Length = 0 Then
                                SaveDataConnection(True)
                            Else
                                SaveDataConnection(False)
                            End If

                        End If

                    End If


                Else

                    'license file not found
                    LicenseFileNotFound = "The system could not locate the license file:" & vbCrLf & Lic.LicenseFilePath & vbCrLf & vbCrLf
                    MsgBox(LicenseFileNotFound, MsgBoxStyle.Critical, "License Validation")
                    ' The stored licence path is cleared before the process ends.
                    SaveRegValue(LICENSE_FILE_PATH, "")
                    End 'Terminate on license error, unload process
                End If

            Else


                ' On the first call this also records today as the install date, so a first run
                ' shows 14 days.
                Dim RemainingDays As Integer = GetRemainingDemoDays()

                'First run of app, registration form is accessable
                Dim FRegister As New frmRegister

                ' Once the demo period has run out, the demo button is disabled, leaving the
                ' licence or cancel choices.
                If RemainingDays <= 0 Then

                    FRegister.lblInfo.Text = "The demonstration period for this application has ended."
                    FRegister.cmdDemo.Enabled = False
                    FRegister.lblDemo.Text = "-  visit www.labinventory.example for more details."
                    FRegister.lblCancel.Visible = False

                Else

                    FRegister.lblInfo.Text = "You have " & CStr(RemainingDays) & " days left of your 14 day demonstration period."

                End If

                FRegister.ShowDialog()

                ' Yes loads a licence file, No starts demo mode, and Cancel ends the process.
                Select Case FRegister.DialogResult

                    Case DialogResult.Yes
                        'access windows file dialogue
                        Dim LicenseFilePath As String = GetLicenseFilePath()
                        ' GetLicenseFilePath returns an empty string when the file dialog is
                        ' cancelled, which ends the process.
                        If LicenseFilePath.Length > 0 Then

                            Dim Lic2 As New License(LicenseFilePath)

                            If Lic2.InvalidFile Then
                                MsgBox("The file you selected is not a valid Dalritro license file.", MsgBoxStyle.Critical, "License Validation")
                                End 'Terminate on license error, unload process
                            Else

                                MsgBox("Dalritro license file was successfully validated.", MsgBoxStyle.Information, "License Validation")
                                SaveRegValue(LICENSE_FILE_PATH, LicenseFilePath)
                                DbType = Lic2.DatabaseType
                                IsDemo = False
                                SaveDataConnection(True)

                            End If
                        Else
                            'user clicked cancel on file dialogue, terminate application
                            End
                        End If

                    Case DialogResult.No

                        'DEMO MODE
                        DbType = "ACCESS"
                        IsDemo = True

                        Dim LocalMDB As String = GetRegValue(ACCESS_DB_PATH)
                        Dim ProgramFilesMDB As String

                        Dim CopyErr As String

                        ' The demo database is refreshed when no path is stored or a new version
                        ' is installed. Copy overwrites, so a new version replaces any local demo
                        ' data.
                        If LocalMDB.Length = 0 Or NewVersionInstalled = True Then

                            ProgramFilesMDB = Application.StartupPath & "\Templates\DalritroDemo.mdb"
                            LocalMDB = Application.LocalUserAppDataPath & "\DalritroDemo.mdb"


                            If System.IO.File.Exists(ProgramFilesMDB) Then

                                'copy the demo data file to the local data user path
                                If System.IO.File.Exists(LocalMDB) = False Or NewVersionInstalled = True Then

                                    Try
                                        System.IO.File.Copy(ProgramFilesMDB, LocalMDB, True)
                                        SaveRegValue(ACCESS_DB_PATH, LocalMDB)
                                        ' In demo mode the stored version is updated only after a
                                        ' successful copy.
                                        SaveRegValue(CURRENT_VERSION, Application.ProductVersion)

                                    Catch ex As Exception
                                        CopyErr = "Dalritro failed to copy the Demo database file to the local data folder." & vbCrLf & ex.Message
                                        MsgBox(CopyErr, MsgBoxStyle.Critical, "System Error - Startup()")
                                        End
                                    End Try


                                End If

                            Else
                                'in program files folder
                                MsgBox("Dalritro can't find the Demo database file in the installation folder.", MsgBoxStyle.Critical, "System Error - Startup()")
                                End 'Terminate on license error, unload process
                            End If

                        End If

                        ' This check also covers a path read from the registry whose file has
                        ' since gone.
                        If System.IO.File.Exists(LocalMDB) = False Then
                            'in local data folder
                            SaveRegValue(ACCESS_DB_PATH, "")
                            MsgBox("Dalritro can't find the Demo database file in the local data folder.", MsgBoxStyle.Critical, "System Error - Startup()")
                            End 'Terminate on license error, unload process
                        End If

                    Case DialogResult.Cancel
                        End
                End Select

            End If

            Dim DBVersion As String


            ' Every route reaches this point; if the connection fails, the process ends without a
            ' message.
            If InitDataConnection(False) Then

                DBVersion = GetField("select version from settings;", "version", "str", True)

                If IsDemo = False Then

                    If DBVersion.Length > 0 AndAlso RegVersion.Length > 0 AndAlso DBVersion > RegVersion Then

                        MsgBox("There is a newer version of this application which must be installed before the system can be used.", MsgBoxStyle.Critical, "Dalritro Version Check")
                        End

                    Else

                        ' When updates succeed, both the registry and the settings table carry the
                        ' running version, so the next start skips this step.
                        If NewVersionInstalled Or DBVersion < RegVersion Then

                            If DoDatabaseUpdates() Then
                                SaveRegValue(CURRENT_VERSION, Application.ProductVersion)
                                DoSql("UPDATE Settings SET Version='" & Application.ProductVersion & "'", False)
                            Else
                                MsgBox("Database updates failed. Dalritro cannot continue.", MsgBoxStyle.Critical, "System Error - Startup()")
                                End
                            End If

                        End If

                    End If

                End If

            Else
                End
            End If


        Catch ex As Exception
            ' Any unexpected exception during startup shows its full text and ends the process.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "System Error - Startup()")
            End
        End Try

    End Sub


    Private Function GetLicenseFilePath() As String

        Dim ofd As New OpenFileDialog

        ofd.Title = "Locate and Select License File"
        ' The filter shows only files with exactly this name.
        ofd.Filter = "Dalritro.lic | Dalritro.lic"

        ofd.ShowDialog()

        ' OpenFileDialog.FileName stays empty when the dialog is cancelled.
        GetLicenseFilePath = ofd.FileName

    End Function


    Private Function GetRemainingDemoDays() As Integer

        Dim InstallDate As Date
        Dim DaysRemaining As Integer
        Dim StrInstallDate As String
        Dim TodayDate As Date

        StrInstallDate = GetRegValue(INSTALL_DATE)

        If StrInstallDate.Length = 0 Then
            SaveRegValue(INSTALL_DATE, Now.ToString)
            StrInstallDate = Now.ToString
        End If

        ' The round trip through the short date string drops the time of day, so only calendar
        ' days count. The date is written and parsed in the current culture.
        InstallDate = CDate(Convert.ToDateTime(StrInstallDate).ToShortDateString)
        TodayDate = CDate(Now.ToShortDateString)

        DaysRemaining = DateDiff(DateInterval.Day, InstallDate, TodayDate)

        ' An install three calendar days ago gives 14 - 3 = 11. The result goes negative after the
        ' period ends.
        GetRemainingDemoDays = 14 - DaysRemaining

    End Function


End Module
