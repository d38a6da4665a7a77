Option Explicit On
Option Compare Binary
Option Strict On

''' <summary>
''' Checks and maintains rows in the locks table, keyed by the lockinfo text. A row keyed 'Database'
''' blocks every key.
''' </summary>
Public Class clsLocks
    Public Locked As Boolean
    Public Lock As String
    Public LockType As String
    Public Details As String
    Public LockDate As String
    Public LockTime As String
    Public LockUser As String


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Runs the same checks as Check with a different record message. Constructing the object
    ''' performs the lookup and may show a message box.
    ''' </summary>
    Public Sub New(ByVal loc As String)
        Dim dr As DataRow

        ' The database-wide lock is tested first and wins over any record lock. In that case
        ' LockType, Details, LockDate and LockUser stay unset.
        If AreThereRecords("select lockinfo from locks where lockinfo='Database';") > 0 Then
            Locked = True
            MsgBox("The database is currently locked for administration purposes!", MsgBoxStyle.OkOnly, "Database Locked!")
        Else
            ' For 'Portable', a matching lock shows its own message and returns early, skipping
            ' the general lookup and its detail fields.
            If loc = "Portable" Then
                If AreThereRecords("select lockinfo from locks where lockinfo='" & "Portable" & "';") > 0 Then
                    Locked = True
                    MsgBox("Portable communication is currently locked!", MsgBoxStyle.OkOnly, "Portable communication Locked!")
                    Exit Sub
                End If
            End If


            If AreThereRecords("select lockinfo from locks where lockinfo='" & SqlTxt(loc) & "';") > 0 Then
                Locked = True
                ' The details come from the row fetched by the same key. LockDate holds the
                ' DateTime column as text, as written by LockRecord.
                dr = GetDataRow("select * from locks where lockinfo='" & SqlTxt(loc) & "';", False)
                LockType = CStr(dr.Item("locktype"))
                Details = CStr(dr.Item("Details"))
                LockDate = CStr(dr.Item("DateTime"))
                LockUser = CStr(dr.Item("UserName"))
                dr = Nothing
                MsgBox("This record is currently locked by " & LockUser & vbCrLf & vbCrLf & "Record locked on " & LockDate, MsgBoxStyle.OkOnly, "Record locked!")
            Else
                Locked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-runs the lookup on an existing instance. Locked is assigned on every path, but LockType,
    ''' Details, LockDate and LockUser keep earlier values unless a record lock is found.
    ''' </summary>
    Public Sub Check(ByVal loc As String)

        Dim dr As DataRow

        If AreThereRecords("select lockinfo from locks where lockinfo='Database';") > 0 Then
            Locked = True
            MsgBox("The database is currently locked for administration purposes!", MsgBoxStyle.OkOnly, "Database Locked!")
        Else
            If loc = "Portable" Then
                If AreThereRecords("select lockinfo from locks where lockinfo='" & "Portable" & "';") > 0 Then
                    Locked = True
                    MsgBox("Portable communication is currently locked!", MsgBoxStyle.OkOnly, "Portable communication Locked!")
                    Exit Sub
                End If
            End If

            If AreThereRecords("select lockinfo from locks where lockinfo='" & SqlTxt(loc) & "';") > 0 Then
                Locked = True
                dr = GetDataRow("select * from locks where lockinfo='" & SqlTxt(loc) & "';", False)
                LockType = CStr(dr.Item("locktype"))
                Details = CStr(dr.Item("Details"))
                LockDate = CStr(dr.Item("DateTime"))
                LockUser = CStr(dr.Item("UserName"))
                dr = Nothing
                MsgBox(loc & " is currently locked by " & LockUser & "." & vbCrLf & vbCrLf & "Record locked on " & LockDate & ".", MsgBoxStyle.OkOnly, "Record locked!")
            Else
                Locked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Inserts a lock row stamped with Now and CurrentUser, in the SQL form for the global DbType;
    ''' any other DbType value writes nothing. Nothing here checks for an existing row with the same
    ''' key.
    ''' </summary>
    Public Sub LockRecord(ByVal loc As String, ByVal typ As String, Optional ByVal details As String = "")

        ' Access needs # around date literals and brackets around the datetime column name; the
        ' other two engines take a quoted date string.
        If DbType = "ACCESS" Then DoSql("insert into locks (lockinfo, locktype, details, [datetime], username) values ('" & SqlTxt(loc) & "', '" & SqlTxt(typ) & "', '" & SqlTxt((details)) & "', #" & SqlDate(CStr(Now)) & "#, '" & SqlTxt(CurrentUser) & "');", False) 'datetime
        If DbType = "MSSQL" Then DoSql("insert into locks (lockinfo, locktype, details, datetime, username) values ('" & SqlTxt(loc) & "', '" & SqlTxt(typ) & "', '" & SqlTxt((details)) & "', '" & SqlDate(CStr(Now)) & "', '" & SqlTxt(CurrentUser) & "');", False) 'datetime
        If DbType = "MYSQL" Then DoSql("insert into locks (lockinfo, locktype, details, datetime, username) values ('" & SqlTxt(loc) & "', '" & SqlTxt(typ) & "', '" & SqlTxt((details)) & "', '" & SqlDate(CStr(Now)) & "', '" & SqlTxt(CurrentUser) & "');", False) 'datetime

    End Sub

    ''' <summary>
    ''' Removes every lock row with this key, so the string must exactly match the one given to
    ''' LockRecord. Access uses its 'delete *' form.
    ''' </summary>
    Public Sub UnLockRecord(ByVal loc As String)

        If DbType = "ACCESS" Then DoSql("delete * from locks where lockinfo='" & SqlTxt(loc) & "';", False)
        If DbType = "MSSQL" Then DoSql("delete from locks where lockinfo='" & SqlTxt(loc) & "';", False)
        If DbType = "MYSQL" Then DoSql("delete from locks where lockinfo='" & SqlTxt(loc) & "';", False)


    End Sub

End Class
