Option Explicit On

Public Class frmNewLocation

	Public LocationType As Integer

	Private Sub frmNewLocation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		' Initialise the form - clear global variables
		LocType = 0
		GetForm((Me))

		' Add the location treeview root
		treLocations.Nodes.Add("0", "Building", 1, 1)
		treLocations.Nodes.Add("1", "Room", 2, 2)
		treLocations.Nodes.Add("2", "Freezer", 3, 3)
		treLocations.Nodes.Add("3", "Shelf", 4, 4)
		treLocations.Nodes.Add("4", "Rack", 5, 5)
		treLocations.Nodes.Add("5", "Drawer", 6, 6)
		treLocations.Nodes.Add("6", "Box", 7, 7)

		treLocations.ImageList = GetImageList()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
			Dim FormStructure As frmNewBoxLocation
			txtLocation.Text = Trim(txtLocation.Text)
			If txtLocation.Text = "" Then
			Exit Sub
			End If
			' Load resets LocType to 0, so OK does nothing until a level is chosen in the tree.
			If LocType = 0 Then

                Exit Sub
                ' Dont accept trying to add a location to a higher location

            ElseIf LocType <= LocationType Then
                ' LocationType is the caller's parent level, and a new location must sit strictly
                ' below it: under a Freezer (3), Shelf (4) through Box (7) are allowed.
                MsgBox("You cannot add locations in this way!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Cannot add location!")
                ' Don't allow the use of the reserved characters ' \ % * $ " in a location
            ElseIf Not CheckReservedChars(txtLocation.Text) Then
                MsgBox("You cannot use any of these characters, ' \ % * $ "" in a location name.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Cannot add project!")
			    ' If trying to add a BOX location, offer to define the location structure
			    ' at the same time...
            ElseIf LocType = 7 Then
                If DbType = "MSSQL" Or DbType = "MYSQL" Then
                    ' Ask to define the box structure
                    FormStructure = New frmNewBoxLocation
                    FormStructure.ShowDialog()
                    FormStructure.Dispose()
                    ' A BoxXDim of 0 means no box layout was given, so the dialog stays open.
                    If BoxXDim = 0 Then
                        MsgBox("You must provide the location structure for the box!", vbExclamation, "Cannot add location!")
                        Exit Sub
                    Else
                        FormInput = txtLocation.Text
                        Me.Close()
                    End If
                Else
                    'Fall through for other DB types
                    FormInput = txtLocation.Text
                    Me.Close()
                End If
            Else
                FormInput = txtLocation.Text
                Me.Close()
            End If
	End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' An empty FormInput tells the caller the dialog was cancelled, since OK never closes with
        ' an empty name.
        FormInput = ""
        Me.Close()
    End Sub

	Private Sub treLocations_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles treLocations.AfterSelect
		' Levels are numbered from 1, so LocType runs Building = 1 through Box = 7 (the Box node
		' at index 6 gives 7); 0 is kept to mean nothing has been picked.
		LocType = treLocations.SelectedNode.Index + 1
		txtLocation.Focus()
    End Sub

    Private Sub txtLocation_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.LostFocus
      ' Lock focus to the form.
        txtLocation.Focus()
    End Sub
End Class
