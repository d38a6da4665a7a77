''' <summary>
''' Lets the user choose the database kind: each choice button stores a fixed name in the shared
''' DbType and closes the form. Cancel ends the whole application instead. Load only applies the
''' form colors.
''' </summary>
Public Class frmDealer

    Private Sub frmDealer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)

    End Sub

    Private Sub cmdAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccess.Click
        DbType = "ACCESS"
        Me.Close()

    End Sub

    Private Sub cmdMsSql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMsSql.Click
        DbType = "MSSQL"
        Me.Close()

    End Sub

    Private Sub cmdMySql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMySql.Click
        DbType = "MYSQL"
        Me.Close()

    End Sub

    ''' <summary>
    ''' End stops the program at once, so no later code runs.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        End

    End Sub

End Class
