''' <summary>
''' Loads every row of the locations table into a tree and lets the user pick one, returning the
''' pick as a path of node texts joined by " / ". Load builds the tree first, using CurrentLocation
''' to choose the node selected at start. OK builds the path with GetSelectedFullLocation. It then
''' writes the path to SearchLocation if the caller set SearchLocation to a non-empty value,
''' otherwise to MoveLocation. SelectedLocation always gets the path. Cancel clears all three.
''' </summary>
Public Class frmLocations
    ''' <summary>
    ''' Compared with each row's longlocation while the tree is built, so the matching node starts
    ''' out selected.
    ''' </summary>
    Public CurrentLocation As String = ""
    ''' <summary>
    ''' A non-empty value on entry switches OK to search mode, where this field is overwritten with
    ''' the chosen path.
    ''' </summary>
    Public SearchLocation As String = ""
    Public SelectedLocation As String = ""

    ''' <summary>
    ''' Set by GetSelectedFullLocation to the node whose path it built.
    ''' </summary>
    Private CurrentNode As TreeNode

    Private Sub frmLocations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetLocations()
    End Sub

    Private Sub GetLocations()
        Dim Dr As DataRow
        Dim Node As TreeNode
        Dim RootNode As TreeNode
        Dim Col As New Collection
        Dim Dt As DataTable
        Dim Section As TreeNode
        treLocations.Visible = False
        treLocations.Nodes.Clear()
        RootNode = Nothing
        treLocations.Nodes.Clear()
        ' Children are attached by looking up their parent's node, so each parent's row must come
        ' earlier in this ordering than its children's rows.
        Dt = GetDataTable("select * from locations order by locationtype, parent, location;")
        For Each Dr In Dt.Rows
            ' A parent of 0 marks a top-level location.
            If Dr("parent") = 0 Then
                Node = treLocations.Nodes.Add(Dr("Location"))
                Node.Tag = Dr("id")
                Node.ImageIndex = Dr("locationtype")
                Node.SelectedImageIndex = Dr("locationtype")
                ' Keyed by id, so later rows can find this node as their parent; a repeated id
                ' would make Add throw.
                Col.Add(Node, Dr("id"))
                ' If several rows match, the last one wins.
                If Dr("longlocation") = CurrentLocation Then RootNode = Node
            Else
                ' CStr makes this a lookup by key rather than by position in the collection; a
                ' parent id with no earlier row throws here.
                Section = Col(CStr(Dr("parent")))
                Node = Section.Nodes.Add(Dr("location"))
                Node.Tag = Dr("id")
                Node.ImageIndex = Dr("locationtype")
                Node.SelectedImageIndex = Dr("locationtype")
                Col.Add(Node, Dr("id"))
                If Dr("longlocation") = CurrentLocation Then RootNode = Node
            End If
        Next
        Dr = Nothing
        Dt = Nothing

        Dim Child As New TreeNode

        ' Expands only the top-level nodes whose locationtype is 0, with one extra query per
        ' top-level node.
        For Each Child In treLocations.Nodes
            If GetField("select locationtype from locations where id=" & Child.Tag & ";", "locationtype", "int", False) = 0 Then Child.Expand()
        Next


        treLocations.ImageList = GetImageList()
        ' Nothing when no row matched CurrentLocation, which leaves the tree with no selection.
        treLocations.SelectedNode = RootNode
        treLocations.Visible = True

    End Sub

    Private Function GetSelectedFullLocation() As String
        Dim Node As TreeNode
        Dim FullLocation As String = ""
        CurrentNode = treLocations.SelectedNode
        Node = CurrentNode
        ' Walks from the node up to the root, prepending each text: Site > Room > Shelf gives
        ' "Shelf / ", then "Room / Shelf / ", then "Site / Room / Shelf / ".
        Do While Not Node Is Nothing
            FullLocation = Node.Text & " / " & FullLocation
            Node = Node.Parent
        Loop
        ' Drops the trailing " / ", so "Site / Room / " becomes "Site / Room". cmdOK_Click makes
        ' sure a node is selected, or the length would go negative.
        FullLocation = Strings.Left(FullLocation, Len(FullLocation) - 3)
        Return FullLocation
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim FullLocation As String
        ' With no selection, OK does nothing and the dialog stays open.
        If treLocations.SelectedNode Is Nothing Then Exit Sub
        FullLocation = GetSelectedFullLocation()
        If SearchLocation.Length > 0 Then
            SearchLocation = FullLocation
        Else
            MoveLocation = FullLocation
        End If
        SelectedLocation = FullLocation
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        MoveLocation = ""
        SearchLocation = ""
        SelectedLocation = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmLocations_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the header as wide as the form.
        lblHdr.Width = Me.Width
    End Sub
End Class
