' Stand-in for System.Data.OleDb with the Microsoft Jet provider (an Access .mdb file). Jet is not
' to be had on Linux, so an .mdb file here is an SQLite file and the work is handed to SQLite through
' Mono.Data.Sqlite. Only the members the program calls are here. The Access dialect that reaches
' the commands and adapters is translated in JetSql.Translate.

Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The Jet connection string and the Access SQL dialect, turned into what SQLite takes.
    ''' </summary>
    Friend Module JetSql

        ''' <summary>
        ''' Only the Data Source is read (Provider, passwords and Jet OLEDB:* are ignored). Backslashes
        ''' become "/" because native SQLite does not see MONO_IOMAP. FailIfMissing: Jet opens only an
        ''' existing file, SQLite would create an empty one.
        ''' </summary>
        Function SqliteConnectionString(strJet As String) As String
            Dim m As Match = Regex.Match(If(strJet, ""), "(?:^|;)\s*Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Dim strFile As String = If(m.Success, m.Groups(1).Value.Trim(), "")
            If strFile.Length = 0 Then
                Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            End If
            Return "Data Source=" & strFile.Replace("\", "/") & ";FailIfMissing=True;"
        End Function

        ''' <summary>Opens the file and sets a busy timeout, because every helper opens its own connection.</summary>
        Function OpenSqlite(strJet As String) As SqliteConnection
            Dim conn As New SqliteConnection(SqliteConnectionString(strJet))
            conn.Open()
            Using cmd As New SqliteCommand("PRAGMA busy_timeout=10000;", conn)
                cmd.ExecuteNonQuery()
            End Using
            Return conn
        End Function

        Private ReadOnly rxQuoted As New Regex("'(?:[^']|'')*'")
        Private ReadOnly rxLikeBefore As New Regex("\blike\s*$", RegexOptions.IgnoreCase)
        Private ReadOnly rxHashDate As New Regex("#([^#']+)#")
        Private ReadOnly rxDate As New Regex("^\s*(\d{4})[./-](\d{1,2})[./-](\d{1,2})(?:[ T]+(\d{1,2})[:.](\d{1,2})(?:[:.](\d{1,2}))?)?\s*$")
        Private ReadOnly rxUsDate As New Regex("^\s*(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+(\d{1,2}):(\d{1,2})(?::(\d{1,2}))?)?\s*$")

        ''' <summary>
        ''' Access SQL to SQLite. The helpers lowercase whole statements, so every rule matches without
        ''' case. Outside quotes: delete * from (R1), select top N (R2), @@IDENTITY (R3), #date# (R4),
        ''' true/false (R6), isnull(x) (R9). Inside quotes: a literal that is exactly a date (R5) and
        ''' the bracket escapes of CleanLike in a like pattern (R7). Dates become 'yyyy-MM-dd HH:mm:ss'
        ''' so text order and comparisons behave as Jet's date values do.
        ''' </summary>
        Function Translate(strSql As String) As String
            If String.IsNullOrEmpty(strSql) Then Return strSql
            ' Jet's DateAdd('d'|'m'|'yyyy', n, col) (R10) becomes SQLite's datetime(col, 'n days|months|years').
            strSql = Regex.Replace(strSql, "\bdateadd\s*\(\s*'(d|m|yyyy)'\s*,\s*([-+]?\d+)\s*,\s*([\w\[\].]+)\s*\)", Function(m As Match) "datetime(" & m.Groups(3).Value & ", '" & m.Groups(2).Value & If(m.Groups(1).Value.ToLower() = "d", " days", If(m.Groups(1).Value.ToLower() = "m", " months", " years")) & "')", RegexOptions.IgnoreCase)
            Dim sb As New Text.StringBuilder
            Dim iPos As Integer = 0
            For Each q As Match In rxQuoted.Matches(strSql)
                sb.Append(TranslateOutside(strSql.Substring(iPos, q.Index - iPos)))
                Dim strLit As String = q.Value
                Dim strDate As String = IsoDate(strLit.Substring(1, strLit.Length - 2))
                If strDate IsNot Nothing Then
                    strLit = "'" & strDate & "'"
                ElseIf rxLikeBefore.IsMatch(sb.ToString()) Then
                    strLit = strLit.Replace("\", "\\").Replace("[[]", "[").Replace("[%]", "\%").Replace("[_]", "\_").Replace("[^]", "^") & " escape '\'"
                End If
                sb.Append(strLit)
                iPos = q.Index + q.Length
            Next
            sb.Append(TranslateOutside(strSql.Substring(iPos)))
            Dim strOut As String = sb.ToString()

            Dim mTop As Match = Regex.Match(strOut, "^(\s*select\s+(?:distinct\s+)?)top\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If mTop.Success Then
                strOut = mTop.Groups(1).Value & strOut.Substring(mTop.Length)
                Dim mEnd As Match = Regex.Match(strOut, "\s*;?\s*$")
                strOut = strOut.Substring(0, mEnd.Index) & " limit " & mTop.Groups(2).Value & mEnd.Value
            End If
            Return strOut
        End Function

        Private Function TranslateOutside(s As String) As String
            s = Regex.Replace(s, "\bdelete\s+\*\s*from\b", "delete from", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "@@identity", "last_insert_rowid()", RegexOptions.IgnoreCase)
            s = rxHashDate.Replace(s, Function(m As Match)
                                          Dim strDate As String = IsoDate(m.Groups(1).Value)
                                          Return If(strDate Is Nothing, m.Value, "'" & strDate & "'")
                                      End Function)
            s = Regex.Replace(s, "(?<![\w\[])true(?![\w\]])", "1", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(?<![\w\[])false(?![\w\]])", "0", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\bisnull\s*\(([^()]*)\)", "($1 is null)", RegexOptions.IgnoreCase)
            Return s
        End Function

        ''' <summary>yyyy/MM/dd [HH:mm[:ss]] with / . or - (VB Format follows the culture), or US m/d/yyyy.</summary>
        Private Function IsoDate(s As String) As String
            Dim m As Match = rxDate.Match(s)
            Dim y, mo, d As Integer
            If m.Success Then
                y = CInt(m.Groups(1).Value) : mo = CInt(m.Groups(2).Value) : d = CInt(m.Groups(3).Value)
            Else
                m = rxUsDate.Match(s)
                If Not m.Success Then Return Nothing
                mo = CInt(m.Groups(1).Value) : d = CInt(m.Groups(2).Value) : y = CInt(m.Groups(3).Value)
            End If
            If mo < 1 Or mo > 12 Or d < 1 Or d > 31 Then Return Nothing
            Dim h As Integer = If(m.Groups(4).Success, CInt(m.Groups(4).Value), 0)
            Dim mi As Integer = If(m.Groups(5).Success, CInt(m.Groups(5).Value), 0)
            Dim sec As Integer = If(m.Groups(6).Success, CInt(m.Groups(6).Value), 0)
            Return String.Format("{0:0000}-{1:00}-{2:00} {3:00}:{4:00}:{5:00}", y, mo, d, h, mi, sec)
        End Function

    End Module

    Public Class OleDbConnection
        Implements IDisposable

        Private conSqlite As SqliteConnection
        Friend PendingTransaction As OleDbTransaction

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>The SQLite connection, made on first use from the current ConnectionString.</summary>
        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                If conSqlite Is Nothing Then conSqlite = New SqliteConnection(JetSql.SqliteConnectionString(ConnectionString))
                Return conSqlite
            End Get
        End Property

        Public Sub Open()
            conSqlite = JetSql.OpenSqlite(ConnectionString)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If conSqlite Is Nothing Then Return ConnectionState.Closed
                Return conSqlite.State
            End Get
        End Property

        Public Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            PendingTransaction = New OleDbTransaction(Sqlite.BeginTransaction(isolationLevel))
            Return PendingTransaction
        End Function

        ''' <summary>Rolls back an uncommitted transaction; may be called again.</summary>
        Public Sub Close()
            If PendingTransaction IsNot Nothing Then
                PendingTransaction.Rollback()
                PendingTransaction = Nothing
            End If
            If conSqlite IsNot Nothing Then conSqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            If conSqlite IsNot Nothing Then conSqlite.Dispose()
            conSqlite = Nothing
        End Sub

    End Class

    Public Class OleDbTransaction

        Friend ReadOnly Sqlite As SqliteTransaction
        Private bDone As Boolean

        Friend Sub New(trans As SqliteTransaction)
            Sqlite = trans
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
            bDone = True
        End Sub

        Friend Sub Rollback()
            If Not bDone Then
                bDone = True
                Try
                    Sqlite.Rollback()
                Catch
                End Try
            End If
        End Sub

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            Me.CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            Me.Transaction = transaction
        End Sub

        ''' <summary>The SQLite command with the translated text, built only when the command runs.</summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText), Connection.Sqlite)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Sqlite
            For Each p As OleDbParameter In Parameters
                ' A Date is stored as the translated date literals are (yyyy-MM-dd HH:mm:ss).
                cmd.Parameters.AddWithValue(p.ParameterName, If(TypeOf p.Value Is Date, CDate(p.Value).ToString("yyyy-MM-dd HH:mm:ss"), p.Value))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = ToSqlite()
                Dim o As Object = cmd.ExecuteScalar()
                ' As in Fill: count(*), @@IDENTITY and Long Integer values are Int32 in Jet.
                If TypeOf o Is Long Then Return CInt(o)
                Return o
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OleDbDataReader

        Private ReadOnly rdrSqlite As SqliteDataReader

        Friend Sub New(rdr As SqliteDataReader)
            rdrSqlite = rdr
        End Sub

        Public Function Read() As Boolean
            Return rdrSqlite.Read()
        End Function

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>
        ''' Typed columns come from the declared column types (bit, datetime, int, varchar...). SQLite
        ''' gives INTEGER PRIMARY KEY and count(*) as Int64; Jet has no 64-bit integer and gives its
        ''' Long Integer as Int32, so Int64 columns are handed out as Int32.
        ''' </summary>
        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite()
                Using da As New SqliteDataAdapter(cmd)
                    Dim dtSqlite As New DataTable(srcTable)
                    Dim iRows As Integer = da.Fill(dtSqlite)
                    Dim dtJet As DataTable = dtSqlite.Clone()
                    For Each col As DataColumn In dtJet.Columns
                        If col.DataType Is GetType(Long) Then col.DataType = GetType(Integer)
                    Next
                    For Each dr As DataRow In dtSqlite.Rows
                        dtJet.ImportRow(dr)
                    Next
                    dataSet.Tables.Add(dtJet)
                    Return iRows
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    ''' <summary>Parameters are bound to the ? placeholders in the order they were added.</summary>
    Public Class OleDbParameterCollection
        Inherits Collections.ObjectModel.Collection(Of OleDbParameter)

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Add(p)
            Return p
        End Function

    End Class

End Namespace
