Imports Microsoft.Win32
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Exports the rows of the given query to a spreadsheet file the user picks. The dialog result
    ''' itself is not checked, only whether a file name came back, so an empty name leaves both the
    ''' grid and the disk untouched.
    ''' </summary>
    Private Sub GenerateGrid(ByVal sql As String)
        Dim objSave As New SaveFileDialog()
        objSave.Title = "Save grid"
        objSave.Filter = "excel files (*.xls)|*.xls|All files (*.*)|*.*"
        objSave.ShowDialog()
        If objSave.FileName = "" Then
        Else
            ' Binding the table to grdExport gives the grid a header row built from the query's
            ' column names, and that row is what the loop below rewrites before saving.
            Dim dtb As DataTable = modADO.GetDataTable(sql)
            grdExport.DataSource = dtb
            dtb = Nothing
            ' Row 0 is the header row. Each of its cells is compared with the generic names User01
            ' to User20, and a match is replaced by the caption stored for that name in the
            ' columns table; other header cells keep their column name.
            grdExport.Row = 0
            Dim i As Integer
            For i = 0 To (grdExport.Cols.Count - 1)
                Dim fld As String = grdExport(grdExport.Row, i).ToString
                If fld = "User01" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User01';", "ColCaption", "str", False)
                ElseIf fld = "User02" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User02';", "ColCaption", "str", False)
                ElseIf fld = "User03" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User03';", "ColCaption", "str", False)
                ElseIf fld = "User04" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User04';", "ColCaption", "str", False)
                ElseIf fld = "User05" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User05';", "ColCaption", "str", False)
                ElseIf fld = "User06" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User06';", "ColCaption", "str", False)
                ElseIf fld = "User07" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User07';", "ColCaption", "str", False)
                ElseIf fld = "User08" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User08';", "ColCaption", "str", False)
                ElseIf fld = "User09" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User09';", "ColCaption", "str", False)
                ElseIf fld = "User10" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User10';", "ColCaption", "str", False)
                ElseIf fld = "User11" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User11';", "ColCaption", "str", False)
                ElseIf fld = "User12" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User12';", "ColCaption", "str", False)
                ElseIf fld = "User13" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User13';", "ColCaption", "str", False)
                ElseIf fld = "User14" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User14';", "ColCaption", "str", False)
                ElseIf fld = "User15" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User15';", "ColCaption", "str", False)
                ElseIf fld = "User16" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User16';", "ColCaption", "str", False)
                ElseIf fld = "User17" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User17';", "ColCaption", "str", False)
                ElseIf fld = "User18" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User18';", "ColCaption", "str", False)
                ElseIf fld = "User19" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User19';", "ColCaption", "str", False)
                ElseIf fld = "User20" Then
                    grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User20';", "ColCaption", "str", False)
                End If
            Next
            ' IncludeFixedCells makes the rewritten header row part of the saved sheet; without it
            ' the caption substitution above would not reach the file.
            grdExport.SaveExcel(objSave.FileName, "Dalritro Export", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ' Whether the file exists after saving is the only success test used for the message
            ' shown.
            If File.Exists(objSave.FileName) Then
                MsgBox("Export file was successfully created.", MsgBoxStyle.Information, "Export to Spreadsheet")
            Else
                MsgBox("There was a problem creating the export file.", MsgBoxStyle.Exclamation, "Export to Spreadsheet")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sees every message the application dispatches, because the form acts as an IMessageFilter.
    ''' It always returns False, so no message is swallowed, and it does nothing unless a user is
    ''' logged in and Timeout is on.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        If CurrentUser = "" Then Return False
        If Timeout = False Then Return False
        ' The label is refreshed on every message, not only on input, so it follows the counter as
        ' it changes.
        SetTimeOutLabel()
        Select Case m.Msg
            ' On keyboard and mouse button input the idle counter returns to 0, and switching the
            ' timer off and on restarts its interval from now. Mouse movement and all other
            ' messages do not count as activity.
            Case WM_KEYDOWN, WM_KEYUP, WM_LBUTTONDOWN, WM_LBUTTONUP, WM_LBUTTONDBLCLK, WM_RBUTTONDOWN, WM_RBUTTONUP, &H206
                TimeOutCurrent = 0
                tmrTimeOut.Enabled = False
                tmrTimeOut.Enabled = True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Loads the timeout switch and its length from the settings table and starts counting from
    ''' zero. PreFilterMessage does nothing until this has set Timeout to True.
    ''' </summary>
    Private Sub GetTimeOut()
        Timeout = Convert.ToBoolean(GetField("select timeout from settings;", "TimeOut", "bln", False))
        TimeOutInterval = GetField("select timeoutinterval from settings;", "timeoutinterval", "int", False)
        TimeOutCurrent = 0
        If Timeout Then
            tmrTimeOut.Enabled = True
            SetTimeOutLabel()
        Else
            tmrTimeOut.Enabled = False
            lblTimeOut.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the minutes left as interval minus counter. For example, interval 10 and counter 7
    ''' gives "Time out in: 3 minutes", and counter 9 gives "1 minute". At 0 or below the label is
    ''' blanked instead of showing a negative count.
    ''' </summary>
    Private Sub SetTimeOutLabel()
        Dim lft As Integer
        lft = TimeOutInterval - TimeOutCurrent
        If lft <= 0 Then
            lblTimeOut.Text = ""
        Else
            lblTimeOut.Text = "Time out in: " & lft & " minute" & IIf(lft > 1, "s", "")
        End If
    End Sub

    ''' <summary>
    ''' Seeds a fully privileged ADMIN account only when the lookup for an admin user returns no
    ''' rows. The insert and the flag update each have one statement per DbType because Access takes
    ''' #date# and true/false literals, while MSSQL and MySQL take quoted dates and 1/0.
    ''' </summary>
    Private Sub CreateAdmin()
        If AreThereRecords("select id from users where username='admin';") = 0 Then
            ' The password column gets the word ADMIN passed through Encode and then DownCode, not
            ' the plain text.
            If DbType = "ACCESS" Then DoSql("insert into users (username, userpassword, lastchanged) values ('ADMIN', '" & DownCode(Encode("ADMIN", 456, False)) & "', #" & SqlDate(Now) & "#);", False)
            If DbType = "MSSQL" Then DoSql("insert into users (username, userpassword, lastchanged) values ('ADMIN', '" & DownCode(Encode("ADMIN", 456, False)) & "', '" & SqlDate(Now) & "');", False)
            If DbType = "MYSQL" Then DoSql("insert into users (username, userpassword, lastchanged) values ('ADMIN', '" & DownCode(Encode("ADMIN", 456, False)) & "', '" & SqlDate(Now) & "');", False)
            ' Every permission flag is switched on and the lockout, forced change and deleted
            ' flags are switched off. A DbType other than the three listed skips both the insert
            ' and this update.
            If DbType = "ACCESS" Then DoSql("update users set lockedout=false, forcechange=false, canadmin=true, canusers=true, canprojects=true, cansampletypes=true, canlocations=true, canaddsamples=true, caneditsamples=true, cansplitsamples=true, canretiresamples=true, canbookout=true, canbookin=true, canmove=true, canportable=true, deleted=false where username='ADMIN';", False)
            If DbType = "MSSQL" Then DoSql("update users set lockedout=0, forcechange=0, canadmin=1, canusers=1, canprojects=1, cansampletypes=1, canlocations=1, canaddsamples=1, caneditsamples=1, cansplitsamples=1, canretiresamples=1, canbookout=1, canbookin=1, canmove=1, canportable=1, deleted=0 where username='ADMIN';", False)
            If DbType = "MYSQL" Then DoSql("update users set lockedout=0, forcechange=0, canadmin=1, canusers=1, canprojects=1, cansampletypes=1, canlocations=1, canaddsamples=1, caneditsamples=1, cansplitsamples=1, canretiresamples=1, canbookout=1, canbookin=1, canmove=1, canportable=1, deleted=0 where username='ADMIN';", False)
        End If
    End Sub

    ''' <summary>
    ''' Runs SetLocations through Me.Invoke, so the tree is rebuilt on the form's own thread even
    ''' when called from a worker thread, and the caller waits until the rebuild finishes.
    ''' </summary>
    Private Sub GetLocations()
        Me.Invoke(New LocationDelegate(AddressOf SetLocations))
    End Sub

    ''' <summary>
    ''' Rebuilds the whole location tree from the locations table. GettingLocations is True for the
    ''' duration and is reset on both the success and error paths, as is the tree's visibility.
    ''' </summary>
    Private Sub SetLocations()
        Dim SERow As String = ""
        Try
            Dim MySamp
            GettingLocations = True
            treLocations.Visible = False
            treLocations.Nodes.Clear()
            ' The fixed My Samples node is added first with image 9 and tag "My", so its tag is
            ' text rather than a location id.
            MySamp = New TreeNode("My Samples", 9, 9)
            MySamp.Tag = "My"
            treLocations.Nodes.Add(MySamp)
            ' CompLocations maps each location id, used as the key, to its tree node, so a child
            ' row can find the node of its parent.
            Dim CompLocations As New Collection
            ' Every row flagged base becomes a top-level node, and any other row is attached under
            ' the node already stored for its parent id. A child whose parent row has not come
            ' earlier in this order makes the Item lookup fail. The Catch then shows the error
            ' with SERow, which holds that row's id, name, type and parent.
            Dim dt As DataTable = GetDataTable("select * from locations order by locationtype, parent, location;")
            For Each dr As DataRow In dt.Rows
                SERow = dr("id").ToString & "  " & dr("location").ToString & "  " & dr("locationtype").ToString & "  " & dr("parent").ToString
                If Convert.ToBoolean(dr("base")) = True Then
                    Dim nde As TreeNode = treLocations.Nodes.Add(dr("Location"))
                    nde.Tag = dr("id")
                    CompLocations.Add(item:=nde, key:=dr("id"))
                    ' The location type doubles as the image index for both the normal and
                    ' selected states.
                    nde.ImageIndex = dr("locationtype")
                    nde.SelectedImageIndex = dr("locationtype")
                Else
                    Dim nder As TreeNode = CType(CompLocations.Item(CStr(dr("parent"))), TreeNode)
                    Dim nde As TreeNode = nder.Nodes.Add(dr("location"))
                    nde.Tag = dr("id")
                    nde.ImageIndex = dr("locationtype")
                    nde.SelectedImageIndex = dr("locationtype")

                    CompLocations.Add(item:=nde, key:=dr("id"))
                End If
            Next
            ' Only top-level nodes with image index 0 are expanded; deeper nodes start collapsed.
            For Each Node As TreeNode In treLocations.Nodes
                If Node.ImageIndex = 0 Then Node.Expand()
            Next
            treLocations.ImageList = GetImageList()
            ' Assigning the sorter reorders the loaded nodes, so the display order comes from
            ' NodeSorter rather than from the query's order.
            treLocations.TreeViewNodeSorter = New NodeSorter
            treLocations.Visible = True
            GettingLocations = False
        Catch e As Exception
            MsgBox(e.ToString & vbNewLine & vbNewLine & SERow)
            treLocations.Visible = True
            GettingLocations = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds a child location under the selected node. It checks the parent type, asks for the new
    ''' name and layout in frmNewLocation, stores the row with its full path, optionally creates box
    ''' positions, and then adds the node to the tree without rebuilding it.
    ''' </summary>
    Private Sub AddLocation()
        Dim ParentType As Integer
        Try
            ' Any failure of this lookup, such as no node being selected, is reported as needing a
            ' selection. Type 7 (a box) and type 8 both refuse children.
            ParentType = GetField("select locationtype from locations where id=" & CurrentNode.Tag & ";", "locationtype", "int", False)
            If ParentType = 7 Then
                MsgBox("You cannot add a sub location to a box!", MsgBoxStyle.OkOnly, "Cannot add location!")
                Exit Sub
            ElseIf ParentType = 8 Then
                MsgBox("You cannot add a sub location to this location!", MsgBoxStyle.OkOnly, "Cannot add location!")
                Exit Sub
            End If
        Catch
            MsgBox("You must select a location first!", MsgBoxStyle.OkOnly, "Cannot add location!")
            Exit Sub
        End Try
        ' Reset before the dialog so that a layout from an earlier add cannot produce sublocations
        ' for this one. FormInput, LocType and the Box settings are read after the dialog closes,
        ' and an empty FormInput ends the add.
        BoxXDim = 0
        Dim frm As New frmNewLocation
        frm.LocationType = ParentType
        frm.ShowDialog()
        If FormInput = "" Then Exit Sub
        Dim longLoc As String = ""
        ' Builds the path by walking from the selected node up to the root, prepending each name
        ' with " / ". Selecting Freezer under Lab and entering Shelf gives "Lab / Freezer /
        ' Shelf".
        Dim pnt As TreeNode = CurrentNode
        Do Until pnt Is Nothing
            longLoc = pnt.Text & " / " & longLoc
            pnt = pnt.Parent
        Loop
        longLoc = longLoc & FormInput
        ' Duplicates are checked only among siblings with the same parent, so the same name under
        ' another parent is allowed.
        If AreThereRecords("select * from locations where location='" & SqlTxt(FormInput) & "' and parent=" & CurrentNode.Tag & ";") > 0 Then
            MsgBox("This location already exists!", MsgBoxStyle.OkOnly, "Cannot add location")
        Else
            ' The row is inserted with a placeholder locationid of 'x'. The update then replaces
            ' it with L plus LastID padded to eight digits, so id 42 gives L00000042.
            DoSql("insert into locations (location, locationid, base, parent, longlocation, locationtype) values ('" & SqlTxt(FormInput) & "', 'x', 0, " & CurrentNode.Tag & ", '" & SqlTxt(longLoc) & "', " & LocType & ");", False)
            DoSql("update locations set locationid='L" & SqlTxt(Format(LastID, "00000000")) & "' where id=" & LastID & ";", False)
            ' Box positions are written only when the dialog set a width, and only for MSSQL or
            ' MySQL. They are keyed by the full path text, not by the id.
            If BoxXDim <> 0 Then
                If DbType = "MSSQL" Or DbType = "MYSQL" Then
                    Dim lastx As String = ""
                    Dim lasty As String = ""
                    ' A one-dimensional box gets one entry per column, either lettered A, B, C via
                    ' Chr(64 + x) or numbered 1, 2, 3.
                    If Box1Dim = True Then
                        For x = 1 To BoxXDim
                            If BoxXAlp = True Then
                                lastx = Chr(64 + x)
                            Else
                                lastx = x
                            End If
                            DoSql("insert into sublocations (location, xy) values ('" & SqlTxt(longLoc) & "', '" & lastx & "');", False)
                        Next
                    Else
                        ' For a grid, the label depends on which axes are lettered; for x 2 and y
                        ' 3, both lettered gives "B:C", lettered columns only gives "B:3", and
                        ' lettered rows only gives "2:C". With neither lettered, the label is a
                        ' running count across the grid and the column letter goes into columnid:
                        ' with BoxYDim 4, x 2 and y 1 give xy "5" and columnid 'B'. In the other
                        ' cases columnid stays NULL.
                        Dim ColSep As String
                        ColSep = IIf(BoxXAlp = True Or BoxYAlp = True, ":", "")
                        Dim ColID As String = "NULL"
                        Dim intCol As Integer = 0
                        For x = 1 To BoxXDim
                            For y = 1 To BoxYDim
                                intCol = intCol + 1
                                If BoxXAlp = True Then
                                    lastx = Chr(64 + x)
                                Else
                                    If BoxYAlp = False Then
                                        lastx = ""
                                    Else
                                        lastx = x
                                    End If
                                End If
                                If BoxYAlp = True Then
                                    lasty = Chr(64 + y)
                                Else
                                    If BoxXAlp = False Then
                                        ColID = "'" & Chr(64 + x) & "'"
                                        lasty = intCol
                                    Else
                                        lasty = y
                                    End If
                                End If
                                Dim sql As String
                                sql = "insert into sublocations (location, xy, columnid) values ('" & SqlTxt(longLoc) & "', '" & lastx & ColSep & lasty & "', " & ColID & ");"
                                DoSql(sql, False)
                            Next
                        Next
                    End If
                End If
            End If
            ' The new node's tag comes from GetLastLocationID and its image from LocType, matching
            ' how SetLocations builds nodes.
            Dim nde As TreeNode = CurrentNode.Nodes.Add(FormInput)
            With nde
                .Tag = GetLastLocationID()
                .ImageIndex = LocType
                .SelectedImageIndex = LocType
            End With
            ' Reselecting and expanding the parent makes the new child visible.
            treLocations.SelectedNode = CurrentNode
            treLocations.SelectedNode.Expand()
        End If
    End Sub

End Class
