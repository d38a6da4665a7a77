Imports Microsoft.Win32

Module modReg


    Private Const REG_ROOT_KEY As String = "HKEY_CURRENT_USER\Software\Dalritro\SampleInventory"

    Public Const INSTALL_DATE As String = "InstallDate"
    Public Const INSTALL_PATH As String = "InstallPath"
    Public Const CURRENT_VERSION As String = "CurrentVersion"
    Public Const LICENSE_FILE_PATH As String = "LicenseFilePath"
    Public Const ACCESS_DB_PATH As String = "AccessDBPath"
    Public Const ARCHIVE_DB_PATH As String = "ArchiveDBPath"
    Public Const SQL_SERVER_NAME As String = "SQLServerName"
    Public Const SQL_SERVER_USERNAME As String = "SQLServerUserName"
    Public Const SQL_SERVER_PASSWORD As String = "SQLServerPassword"


    ''' <summary>
    ''' Each setting is its own file named Subkey &amp; Key &amp; ".enc", so SaveReg("A","BC") and
    ''' SaveReg("AB","C") share one file. GetReg must use the same encode arguments (456, False).
    ''' </summary>
    Public Sub SaveReg(Subkey As String, Key As String, Val As String)

        'This writes to a text file in the local user profile folder
        'It has replaced the "SaveSetting" as in Windows 7, writing
        'to the "user\sofware folder" is not permitted.

        Dim Path As String = Application.LocalUserAppDataPath & "\" & Subkey & Key & ".enc"
        Dim SW As New IO.StreamWriter(Path)

        SW.Write(Encode(Val, 456, False) & vbCrLf)

        SW.Close()

    End Sub


    Public Function GetReg(SubKey As String, Key As String, Def As String) As String

        'This reads from the text FILE in the local user profile folder

        Dim Path As String = Application.LocalUserAppDataPath & "\" & SubKey & Key & ".enc"

        ' A missing file returns Def. An existing but empty file is not treated as missing.
        If FileExists(Path) = False Then Return Def

        Dim SR As New IO.StreamReader(Path)
        Dim str As String

        str = SR.ReadToEnd
        SR.Close()

        ' SaveReg wrote a CR LF after the value, so the last two characters are dropped before
        ' decoding. For an empty file Len-2 is -2, and GetLeft turns that into "".
        str = GetLeft(str, Len(str) - 2)
        str = Decode(str, 456, False)

        Return str

    End Function


    Public Sub SaveRegValue(strValueName As String, strValue As String)

        'This writes to a registry location on the local machine
        'The registry part of the application is system operations
        'specific, it will retain the same value across versions
        'unlike the files in the local user profile folder.

        Registry.SetValue(REG_ROOT_KEY, strValueName, strValue)

    End Sub


    Public Function GetRegValue(strValueName As String) As String

        ' A value name that is not set comes back as "".
        GetRegValue = Registry.GetValue(REG_ROOT_KEY, strValueName, "")

    End Function


End Module
