' Lets the user pick which columns are shown and in what order, either in the defaultcolumns table
' (when ProjectID is 0) or in one project's rows of the columns table. Each click writes straight
' to the database through DoSql, then GetColumns rebuilds the checked list from the table sorted
' by colorder. SettingUp and AfterUpdate mute the list's own events during that rebuild.
' CurrentText carries the selected caption across the reload so the selection is kept.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Public Class frmColumnSelect
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' True while GetColumns fills the list, so ItemCheck events raised by Items.Add write nothing
	''' back to the database.
	''' </summary>
	Dim SettingUp As Boolean
	Dim CurrentText As String
	''' <summary>
	''' Set while the saved selection is restored, so SelectedIndexChanged leaves CurrentText alone
	''' and ItemCheck does nothing.
	''' </summary>
	Dim AfterUpdate As Boolean
	''' <summary>
	''' Zero selects the defaultcolumns table; any other value filters the columns table by
	''' projectid.
	''' </summary>
	Public ProjectID As Integer = 0
	
	Private Sub frmColumnSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		
		modForms.GetForm(Me)
		GetColumns()
		
	End Sub
	
	Private Sub GetColumns()
		SettingUp = True
		lstColumns.Items.Clear()
		
		Dim rwL As DataRow
		Dim rsL As DataTable

		If ProjectID = 0 Then
			rsL = modADO.GetDataTable("select * from defaultcolumns order by colorder;")
		Else
			rsL = modADO.GetDataTable("select * from columns where projectid=" & ProjectID & " order by colorder;")
		End If
		
		For Each rwL In rsL.Rows
			' For defaults, rows whose ColName starts with "User" are hidden; for a project every
			' row is listed.
			Dim SysCol As Boolean = rwL("ColName").ToString.StartsWith("User")
			If ProjectID > 0 Or (ProjectID = 0 And SysCol = False) Then
				' ColShow is read per database type: Access passes the raw value as the check
				' state, MSSQL compares it to True and MySQL compares it to 1.
				If modADO.DbType = "ACCESS" Then
					lstColumns.Items.Add(rwL("colcaption"), rwL("ColShow"))
				End If
				If modADO.DbType = "MSSQL" Then
					If rwL("ColShow") = True Then
						lstColumns.Items.Add(rwL("colcaption"), True)
					Else
						lstColumns.Items.Add(rwL("colcaption"), False)
					End If
				End If
                If modADO.DbType = "MYSQL" Then
                    If rwL("ColShow") = 1 Then
                        lstColumns.Items.Add(rwL("colcaption"), True)
                    Else
                        lstColumns.Items.Add(rwL("colcaption"), False)
                    End If
                End If
			End If
		Next rwL
		
		rwL = Nothing
		rsL = Nothing
		' Rebuilding the list drops the selection, so it is set again by caption.
		If Not AfterUpdate Then
			If CurrentText <> "" Then
				AfterUpdate = True
				lstColumns.SelectedItem = CurrentText
				AfterUpdate = False
			End If
		End If
		SettingUp = False
		
	End Sub

    Private Sub lstColumns_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstColumns.SelectedIndexChanged
        If AfterUpdate Then Exit Sub
        Dim str As String = lstColumns.SelectedItem
        CurrentText = str
    End Sub
	
	Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
		

        Me.Close()
		
	End Sub
	
	Private Sub cmdMoveUp_Click(sender As Object, e As EventArgs) Handles cmdMoveUp.Click
		
		Dim top As Integer = 0

        ' Turns the zero-based index into a one-based position that is taken to equal colorder.
        ' For example, index 3 gives top 4. The selected row is parked at colorder 0, the row at 3
        ' moves to 4, and the parked row takes 3. Parking first keeps the two rows apart between
        ' updates, and it relies on no row already holding 0.
        top = lstColumns.SelectedIndex + 1
		If top = 1 Then
			'do nothing as already at top
			Exit Sub
		End If
		
		If ProjectID = 0 Then
			modADO.DoSql("update defaultcolumns set colorder=0 where colcaption='" & modADO.SqlTxt(lstColumns.SelectedItem) & "';", False)
			modADO.DoSql("update defaultcolumns set colorder=colorder+1 where colorder=" & top - 1 & ";", False)
			modADO.DoSql("update defaultcolumns set colorder=" & top - 1 & " where colorder=0;", False)
		Else
			modADO.DoSql("update columns set colorder=0 where projectid=" & ProjectID & " and colcaption='" & modADO.SqlTxt(lstColumns.SelectedItem) & "';", False)
			modADO.DoSql("update columns set colorder=colorder+1 where projectid=" & ProjectID & " and colorder=" & top - 1 & ";", False)
			modADO.DoSql("update columns set colorder=" & top - 1 & " where projectid=" & ProjectID & " and colorder=0;", False)
		End If
		
		GetColumns()
		
	End Sub
	
	Private Sub cmdMoveDown_Click(sender As Object, e As EventArgs) Handles cmdMoveDown.Click
		
		Dim top As Integer = 0

        top = lstColumns.SelectedIndex + 1
		If top = 39 Then
			'do nothing as already at bottom
			Exit Sub
		End If
		
		' Mirror of move up. For example, index 2 gives top 3, so the row at colorder 4 drops to 3
		' and the selected row takes 4.
		If ProjectID = 0 Then
			modADO.DoSql("update defaultcolumns set colorder=0 where colcaption='" & modADO.SqlTxt(lstColumns.SelectedItem) & "';", False)
			modADO.DoSql("update defaultcolumns set colorder=colorder-1 where colorder=" & top + 1 & ";", False)
			modADO.DoSql("update defaultcolumns set colorder=" & top + 1 & " where colorder=0;", False)
		Else
			modADO.DoSql("update columns set colorder=0 where projectid=" & ProjectID & " and colcaption='" & modADO.SqlTxt(lstColumns.SelectedItem) & "';", False)
			modADO.DoSql("update columns set colorder=colorder-1 where projectid=" & ProjectID & " and colorder=" & top + 1 & ";", False)
			modADO.DoSql("update columns set colorder=" & top + 1 & " where projectid=" & ProjectID & " and colorder=0;", False)
		End If
		
		GetColumns()
		
	End Sub
	Private Sub frmColumnSelect_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
		' Closing is cancelled until at least one column is checked.
		If lstColumns.CheckedItems.Count = 0 Then
			MsgBox("You must select at least one column.", vbOKOnly, "Cannot save column order!")
			e.Cancel = True
		End If
	End Sub
	
	Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
		
		If ProjectID = 0 Then
			' Matches the GetColumns filter, so hidden "User" default rows are not shown; unselect
			' below clears every row.
			modADO.DoSql("update defaultcolumns set colshow=1 where colname not like 'User%'", False)
		Else
			modADO.DoSql("update columns set colshow=1 where projectid=" & ProjectID, False)
		End If
		
		GetColumns()
		
	End Sub
	
	Private Sub cmdUnSelect_Click(sender As Object, e As EventArgs) Handles cmdUnSelect.Click
		
		If ProjectID = 0 Then
			modADO.DoSql("update defaultcolumns set colshow=0", False)
		Else
			modADO.DoSql("update columns set colshow=0 where projectid=" & ProjectID, False)
		End If
		
		GetColumns()
		
	End Sub
	
	Private Sub lstColumns_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstColumns.ItemCheck

        If SettingUp Then Exit Sub
        If AfterUpdate Then Exit Sub

        ' The caption written is the selected item's, not the item at e.Index.
        Dim str As String = lstColumns.SelectedItem
        CurrentText = str
        ' ItemCheck fires before the state changes, so the new state comes from e.NewValue.
        Dim ShowCol As Integer = IIf(e.NewValue = CheckState.Checked, 1, 0)
        If ProjectID = 0 Then
            modADO.DoSql("update defaultcolumns set colshow=" & ShowCol & " where colcaption='" & modADO.SqlTxt(str) & "';", False)
        Else
            modADO.DoSql("update columns set colshow=" & ShowCol & " where projectid=" & ProjectID & " and colcaption='" & modADO.SqlTxt(str) & "';", False)
        End If

        GetColumns()

    End Sub
	
End Class
