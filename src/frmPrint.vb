''' <summary>
''' A form for picking a label format from the labels table, showing its width, height and across
''' values, removing formats and sending test prints of one or five samples. Loading fills the list
''' through GetLabels. Selecting an entry saves its name under Settings/LastLabel and loads that
''' row's dimensions. Removal reloads the list through the same GetLabels routine. The Edit and New
''' buttons are disabled unless the current user's CanEditSamples flag is true.
''' </summary>
Public Class frmPrint
	
	Private Sub frmPrint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		GetForm(Me)
		GetLabels()
		
		' Users whose row does not yield True for CanEditSamples lose the Edit and New buttons for
		' as long as the form is open.
		If Not CBool(GetField("select caneditsamples from users where username='" & SqlTxt(CurrentUser) & "';", "CanEditSamples", "bln", False)) Then
			cmdEdit.Enabled = False
			cmdNew.Enabled = False
		End If
		
	End Sub
	Private Sub GetLabels()
		
		lstLabels.Items.Clear()
		
		' With an empty table the list stays empty and nothing is selected, so the width, height
		' and across boxes keep whatever they held.
		If AreThereRecords("select id from labels;") = 0 Then
			
		Else
			Dim dr As DataRow
			Dim dt As DataTable
			' Names come back sorted, so the index-0 fallback below picks the alphabetically first
			' format.
			dt = GetDataTable("select labelname from labels order by labelname;")
			For Each dr In dt.Rows
				lstLabels.Items.Add(dr("LabelName"))
			Next
			dr = Nothing
			dt = Nothing
			
			Try
				' Reselects the format last saved under Settings/LastLabel by the selection
				' handler. A name not in the list falls back to the first entry.
				lstLabels.SelectedItem = GetReg("Settings", "LastLabel", "")
				If lstLabels.SelectedIndex = -1 Then lstLabels.SelectedIndex = 0
			Catch ex As Exception
				lstLabels.SelectedIndex = 0
			End Try
		End If
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		SelectedLabel = ""
		Me.Close()
		
	End Sub
	
	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		
	End Sub
	
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		
	End Sub
	
	Private Sub lstLabels_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstLabels.SelectedIndexChanged
		
		Dim dr As DataRow
		
		' Clearing the list in GetLabels can raise this event with no item selected, and this exit
		' guards against that case.
		If lstLabels.SelectedItem Is Nothing Then Exit Sub
		' The name is saved before the lookup so that GetLabels can reselect it the next time the
		' form loads.
		SaveReg("Settings", "LastLabel", lstLabels.SelectedItem)
		
		dr = GetDataRow("select * from labels where labelname='" & SQLTxt(lstLabels.SelectedItem) & "';", False)
		txtWidth.Text = dr("Width")
		txtHeight.Text = dr("Height")
		txtAcross.Text = dr("Across")
		
		dr = Nothing
		
	End Sub
	
	Private Sub lstLabels_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstLabels.DoubleClick
		
	End Sub
	
	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		
		' A result of 1 blocks removal, so this form never empties the labels table.
		If AreThereRecords("select id from labels;") = 1 Then
			MsgBox("There must be at least one label format in the system!", MsgBoxStyle.OkOnly, "Cannot remove label format!")
			Exit Sub
		End If
		If MsgBox("Are you sure you want to remove " & lstLabels.SelectedItem & "?", MsgBoxStyle.YesNo, "Remove label?") = MsgBoxResult.No Then Exit Sub
		
		' Access needs the "delete *" form, while the other two types use plain delete. Any other
		' DbType value runs no delete.
		If DbType = "ACCESS" Then
			DoSql("delete * from labels where labelname='" & SQLTxt(lstLabels.SelectedItem) & "';", False)
		End If
		If DbType = "MSSQL" Then
			DoSql("delete from labels where labelname='" & SQLTxt(lstLabels.SelectedItem) & "';", False)
		End If
		If DbType = "MYSQL" Then
			DoSql("delete from labels where labelname='" & SQLTxt(lstLabels.SelectedItem) & "';", False)
		End If
		
		' LastLabel still holds the deleted name. The reload finds no match and selects index 0,
		' which then overwrites LastLabel.
		GetLabels()
		
	End Sub
	
	Private Sub cmdTest1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest1.Click
		
		If AreThereRecords("select id from samples;") = 0 Then
			MsgBox("There are no samples in the database to print!", MsgBoxStyle.OkOnly, "Cannot print!")
			Exit Sub
		End If
		
		Dim dr As DataRow = Nothing
		
		' Access and MSSQL limit rows with TOP, while MySQL uses LIMIT.
		If DbType = "ACCESS" Then
			dr = GetDataRow("select top 1 * from samples;", False)
		End If
		If DbType = "MSSQL" Then
			dr = GetDataRow("select top 1 * from samples;", False)
		End If
		If DbType = "MYSQL" Then
			dr = GetDataRow("select * from samples limit 1;", False)
		End If
		
		' The first returned sample's id is printed with the format currently selected in the
		' list.
		Call PrintSample(dr("id"), lstLabels.SelectedItem)
		dr = Nothing
	End Sub
	
	Private Sub cmdTest5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest5.Click
		
		If AreThereRecords("select id from samples;") = 0 Then
			MsgBox("There are no samples in the database to print!", MsgBoxStyle.OkOnly, "Cannot print!")
			Exit Sub
		End If
		
		Dim dt As DataTable = Nothing
		Dim dr As DataRow
		Dim x As String
		x = ""
		If DbType = "ACCESS" Then
			dt = GetDataTable("select top 5 * from samples;")
		End If
		If DbType = "MSSQL" Then
			dt = GetDataTable("select top 5 * from samples;")
		End If
		If DbType = "MYSQL" Then
			dt = GetDataTable("select * from samples limit 5;")
		End If
		' The ids are joined with a trailing comma. For example, ids 3, 7 and 9 become "3,7,9,",
		' and that whole string is passed to PrintSample in place of a single id.
		For Each dr In dt.Rows
			x = x & (dr("ID") & ",")
		Next
		dr = Nothing
		dt = Nothing
		
		Call PrintSample(x, lstLabels.SelectedItem)
	End Sub
End Class
