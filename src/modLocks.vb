' Keeps record locks as rows in a locks table keyed by lockinfo, storing the lock type and
' CurrentUser. LockRecord inserts a row, UnLockRecord deletes the rows for one key, and
' UnLockAllRecords empties the table. The delete statement is chosen by DbType because Access
' needs "delete *".
Option Strict Off
Option Explicit On
Imports ADOX
Imports System.Data.SqlClient

Module modLocks
    ''' <summary>
    ''' Typ is not used, so a lock of any type or owner counts. When no row matches, the function
    ''' returns the default False.
    ''' </summary>
    Public Function IsLocked(ByVal Loc As String, ByVal Typ As String) As Boolean
        If modADO.AreThereRecords("select lockinfo from locks where lockinfo='" & modADO.SqlTxt(Loc) & "';") > 0 Then
            Return True
        End If
    End Function
    Public Sub LockRecord(ByVal Loc As String, ByVal Typ As String)
        modADO.DoSql("insert into locks (lockinfo, locktype, username) values ('" & modADO.SqlTxt(Loc) & "', '" & modADO.SqlTxt(Typ) & "', '" & modADO.SqlTxt(CurrentUser) & "');", False)
    End Sub
    Public Sub UnLockRecord(ByVal Loc As String)
        If DbType = "ACCESS" Then modADO.DoSql("delete * from locks where lockinfo='" & modADO.SqlTxt(Loc) & "';", False)
        If DbType = "MSSQL" Then modADO.DoSql("delete from locks where lockinfo='" & modADO.SqlTxt(Loc) & "';", False)
        If DbType = "MYSQL" Then modADO.DoSql("delete from locks where lockinfo='" & modADO.SqlTxt(Loc) & "';", False)
    End Sub
    Public Sub UnLockAllRecords()
        If DbType = "ACCESS" Then modADO.DoSql("delete * from locks;", False)
        If DbType = "MSSQL" Then modADO.DoSql("delete from locks;", False)
        If DbType = "MYSQL" Then modADO.DoSql("delete from locks;", False)
    End Sub

End Module
