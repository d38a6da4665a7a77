Option Explicit On
Option Strict On

Imports System.IO

''' <summary>
''' Holds the values read from a license file, plus flags telling whether a path was given, the file
''' was found and its content was accepted.
''' </summary>
Public Class License

    Private mvarLicenseFilePath As String
    Private mvarLicenseKey As String
    Private mvarDatabaseType As String
    Private mvarLicensedTo As String
    Private mvarLicenses As String
    Private mvarLicenseSaved As Boolean
    Private mvarLicenseFileExists As Boolean
    Private mvarInvalidFile As Boolean

    Public Property LicenseFilePath() As String
        Get
            LicenseFilePath = mvarLicenseFilePath
        End Get
        Set(ByVal Value As String)
            mvarLicenseFilePath = Value
        End Set
    End Property

    Public Property LicenseKey() As String
        Get
            LicenseKey = mvarLicenseKey
        End Get
        Set(ByVal Value As String)
            mvarLicenseKey = Value
        End Set
    End Property

    Public Property DatabaseType() As String
        Get
            DatabaseType = mvarDatabaseType
        End Get
        Set(ByVal Value As String)
            mvarDatabaseType = Value
        End Set
    End Property

    Public Property LicensedTo() As String
        Get
            LicensedTo = mvarLicensedTo
        End Get
        Set(ByVal Value As String)
            mvarLicensedTo = Value
        End Set
    End Property

    Public Property Licenses() As String
        Get
            Licenses = mvarLicenses
        End Get
        Set(ByVal Value As String)
            mvarLicenses = Value
        End Set
    End Property

    Public Property LicenseSaved() As Boolean
        Get
            LicenseSaved = mvarLicenseSaved
        End Get
        Set(ByVal Value As Boolean)
            mvarLicenseSaved = Value
        End Set
    End Property

    Public Property LicenseFileExists() As Boolean
        Get
            LicenseFileExists = mvarLicenseFileExists
        End Get
        Set(ByVal Value As Boolean)
            mvarLicenseFileExists = Value
        End Set
    End Property

    Public Property InvalidFile() As Boolean
        Get
            InvalidFile = mvarInvalidFile
        End Get
        Set(ByVal Value As Boolean)
            mvarInvalidFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves every string empty and every flag False. GetLicenseInfo relies on this, since it only
    ''' ever sets flags to True.
    ''' </summary>
    Public Sub New()
        mvarLicenseFilePath = ""
        mvarLicenseKey = ""
        mvarDatabaseType = ""
        mvarLicensedTo = ""
        mvarLicenses = ""
        mvarLicenseSaved = False
        mvarLicenseFileExists = False
        mvarInvalidFile = False
    End Sub

    ''' <summary>
    ''' Starts from the same empty state, then loads the given file. Read errors are shown in a
    ''' message box, not thrown to the caller.
    ''' </summary>
    Public Sub New(ByVal strLicenseFilePath As String)
        mvarLicenseFilePath = ""
        mvarLicenseKey = ""
        mvarDatabaseType = ""
        mvarLicensedTo = ""
        mvarLicenses = ""
        mvarLicenseSaved = False
        mvarLicenseFileExists = False
        mvarInvalidFile = False

        GetLicenseInfo(strLicenseFilePath)

    End Sub

    ''' <summary>
    ''' Reads the path from the registry value "LicenseFilePath" through GetRegValue and fills this
    ''' same instance, returning Me. Flags set True by an earlier load stay True.
    ''' </summary>
    Public Function GetCurrent() As License

        Dim strPath As String

        strPath = GetRegValue("LicenseFilePath")
        GetLicenseInfo(strPath)
        Return Me

    End Function

    ''' <summary>
    ''' Reads no file and leaves Me unchanged. It returns a new License marked saved and existing,
    ''' with only DatabaseType filled and InvalidFile False.
    ''' </summary>
    Public Function GetDealer(ByVal strDBType As String) As License
        Dim l As New License
        l.LicenseSaved = True
        l.LicenseFileExists = True
        l.DatabaseType = strDBType
        Return l
    End Function

    ''' <summary>
    ''' Nothing or an empty path leaves all flags False. Any other path sets LicenseSaved even when
    ''' the file is missing. A name not ending in the expected file name (compared lower-cased) sets
    ''' InvalidFile. A missing file sets neither LicenseFileExists nor InvalidFile.
    ''' </summary>
    Private Sub GetLicenseInfo(ByVal strPath As String)

        Try
            Me.LicenseFilePath = strPath
            If Not IsNothing(strPath) AndAlso strPath.Length > 0 Then
                Me.LicenseSaved = True

                If strPath.ToLower.EndsWith("dalritro.lic") Then
                    If FileExists(strPath) Then
                        Me.LicenseFileExists = True

                        ' The file is read by position: a fixed header line, then key, database
                        ' type, licensee and licenses on lines two to five.
                        Dim objFS As StreamReader = New StreamReader(strPath)
                        Dim strLine As String

                        strLine = objFS.ReadLine  'Get first line of file
                        If strLine <> "[Dalritro License File]" Then
                            Me.InvalidFile = True
                        Else
                            strLine = objFS.ReadLine  'Get license key
                            ' Each value line loses a fixed count of leading characters (6, 9, 13
                            ' and 11) before trimming. A shorter or missing line throws and lands
                            ' in the catch below.
                            Me.LicenseKey = strLine.Substring(6).Trim

                            strLine = objFS.ReadLine  'Get DatabaseType
                            Me.DatabaseType = strLine.Substring(9).Trim
                            ' The comparison is case-sensitive, so 'access' is rejected. The
                            ' remaining lines are still read after the type is flagged invalid.
                            If (Me.DatabaseType <> "ACCESS") And (Me.DatabaseType <> "MSSQL") And (Me.DatabaseType <> "MYSQL") Then Me.InvalidFile = True

                            strLine = objFS.ReadLine  'Get licensed to
                            Me.LicensedTo = strLine.Substring(13).Trim

                            strLine = objFS.ReadLine  'Get licences
                            Me.Licenses = strLine.Substring(11).Trim

                        End If

                        objFS.Close()
                        objFS = Nothing

                    End If
                Else
                    Me.InvalidFile = True
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one from a short file, is shown with its full text and
            ' swallowed. The properties stay as far as they were filled.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "System Error")
        End Try

    End Sub

End Class
