' Stand-in for ADOX (ADO Extensions for DDL) over the Jet provider: the catalog of an .mdb file,
' which is an SQLite file here (see OleDb.vb). Tables come from sqlite_master and columns from
' PRAGMA table_info; appending a table or column runs CREATE TABLE / ALTER TABLE on the file.
' Only the members modAccess calls are here.

Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adBoolean = 11
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
    End Enum

    Public Class Catalog

        Private ReadOnly colTables As New TableCollection(Me)

        ''' <summary>An open ADODB.Connection.</summary>
        Public Property ActiveConnection As Object

        Public ReadOnly Property Tables As TableCollection
            Get
                Return colTables
            End Get
        End Property

        ''' <summary>Runs a DDL statement; a read-only file gives the COMException Jet gives (permission denied).</summary>
        Friend Sub Execute(strSql As String)
            Try
                Using cmd As New SqliteCommand(strSql, CType(ActiveConnection, Global.ADODB.Connection).Sqlite)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException When ex.Message.ToLower().Contains("readonly")
                Throw New Global.System.Runtime.InteropServices.COMException(ex.Message, -2147217911)
            End Try
        End Sub

        Friend Function Query(strSql As String) As DataTable
            Dim dt As New DataTable
            Using da As New SqliteDataAdapter(strSql, CType(ActiveConnection, Global.ADODB.Connection).Sqlite)
                da.Fill(dt)
            End Using
            Return dt
        End Function

    End Class

    Public Class TableCollection
        Implements IEnumerable

        Private ReadOnly tCat As Catalog

        Friend Sub New(cat As Catalog)
            tCat = cat
        End Sub

        Private Function Names() As List(Of String)
            Dim lst As New List(Of String)
            For Each r As DataRow In tCat.Query("select name from sqlite_master where type='table' and name not like 'sqlite_%' order by name;").Rows
                lst.Add(CStr(r(0)))
            Next
            Return lst
        End Function

        ''' <summary>Case-insensitive; a missing table throws, as in ADOX.</summary>
        Default Public ReadOnly Property Item(name As String) As Table
            Get
                For Each tbl As Table In Me
                    If String.Equals(tbl.Name, name, StringComparison.OrdinalIgnoreCase) Then Return tbl
                Next
                Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & name)
            End Get
        End Property

        ''' <summary>Creates the table with its columns; an existing table gives SQLite's "table x already exists".</summary>
        Public Sub Append(tbl As Table)
            Dim lstDefs As New List(Of String)
            For Each col As Column In tbl.Columns.Pending
                If tbl.Keys.PrimaryColumn = col.Name AndAlso CBool(col.Properties("AutoIncrement").Value) Then
                    lstDefs.Add("[" & col.Name & "] INTEGER PRIMARY KEY AUTOINCREMENT")
                Else
                    lstDefs.Add(col.Definition())
                End If
            Next
            tCat.Execute("CREATE TABLE [" & tbl.Name & "] (" & String.Join(", ", lstDefs) & ");")
            tbl.ParentCatalog = tCat
            tbl.Stored = True
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim lst As New List(Of Table)
            For Each strName As String In Names()
                lst.Add(New Table With {.Name = strName, .ParentCatalog = tCat, .Stored = True})
            Next
            Return lst.GetEnumerator()
        End Function

    End Class

    Public Class Table

        Public Property Name As String
        Public Property ParentCatalog As Catalog
        ''' <summary>True once the table is in the file; before that Columns and Keys are held in memory.</summary>
        Friend Stored As Boolean
        Public ReadOnly Property Columns As ColumnCollection
        Public ReadOnly Property Keys As New KeyCollection

        Public Sub New()
            Columns = New ColumnCollection(Me)
        End Sub

    End Class

    Public Class ColumnCollection

        Private ReadOnly tTable As Table
        Friend ReadOnly Pending As New List(Of Column)

        Friend Sub New(tbl As Table)
            tTable = tbl
        End Sub

        ''' <summary>Case-insensitive; a missing column throws, as in ADOX.</summary>
        Default Public ReadOnly Property Item(name As String) As Column
            Get
                If tTable.Stored Then
                    For Each r As DataRow In tTable.ParentCatalog.Query("PRAGMA table_info([" & tTable.Name & "]);").Rows
                        If String.Equals(CStr(r("name")), name, StringComparison.OrdinalIgnoreCase) Then
                            Return New Column With {.Name = CStr(r("name")), .ParentCatalog = tTable.ParentCatalog}
                        End If
                    Next
                Else
                    For Each col As Column In Pending
                        If String.Equals(col.Name, name, StringComparison.OrdinalIgnoreCase) Then Return col
                    Next
                End If
                Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & name)
            End Get
        End Property

        ''' <summary>
        ''' Item is a Column or a column name (then Type applies). On a stored table this runs
        ''' ALTER TABLE ADD COLUMN; the Type argument is ignored when a Column is passed, as in ADOX.
        ''' </summary>
        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            Dim col As Column = TryCast(Item, Column)
            If col Is Nothing Then col = New Column With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize}
            If tTable.Stored Then
                tTable.ParentCatalog.Execute("ALTER TABLE [" & tTable.Name & "] ADD COLUMN " & col.Definition() & ";")
            Else
                Pending.Add(col)
            End If
        End Sub

        Public Sub Delete(Item As Object)
            tTable.ParentCatalog.Execute("ALTER TABLE [" & tTable.Name & "] DROP COLUMN [" & CStr(Item) & "];")
        End Sub

    End Class

    Public Class KeyCollection

        Friend PrimaryColumn As String

        ''' <summary>Only the primary key is kept; it is created with the table.</summary>
        Public Sub Append(Item As Object, Optional Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary, Optional Column As Object = Nothing)
            If Type = KeyTypeEnum.adKeyPrimary Then PrimaryColumn = CStr(Column)
        End Sub

    End Class

    Public Class Column

        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New ColumnProperties

        ''' <summary>
        ''' Text compares without case as in Jet; Yes/No is never NULL as in Jet. A column that is not
        ''' nullable gets a default, because SQLite adds no NOT NULL column without one.
        ''' </summary>
        Friend Function Definition() As String
            Dim strDef As String = "[" & Name & "] "
            Dim bText As Boolean = False
            Select Case Type
                Case DataTypeEnum.adInteger : strDef &= "INT"
                Case DataTypeEnum.adDate : strDef &= "DATETIME"
                Case DataTypeEnum.adBoolean : Return strDef & "BIT NOT NULL DEFAULT 0"
                Case DataTypeEnum.adLongVarWChar : strDef &= "TEXT COLLATE NOCASE" : bText = True
                Case Else : strDef &= "VARCHAR(" & DefinedSize & ") COLLATE NOCASE" : bText = True
            End Select
            Dim objNullable As Object = Properties("Nullable").Value
            If objNullable IsNot Nothing AndAlso CBool(objNullable) = False Then
                strDef &= If(bText, " NOT NULL DEFAULT ''", " NOT NULL DEFAULT 0")
            End If
            Return strDef
        End Function

    End Class

    Public Class ColumnProperties

        Private ReadOnly dict As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(name As String) As [Property]
            Get
                If Not dict.ContainsKey(name) Then dict(name) = New [Property]
                Return dict(name)
            End Get
        End Property

    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

End Namespace
