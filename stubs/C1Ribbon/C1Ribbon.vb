' Stand-in for ComponentOne C1Ribbon (C1.Win.C1Ribbon), which can't be had here: a small ribbon
' built on plain WinForms controls with only the members Form1 calls or its designer sets. The
' ribbon is a TabControl docked at the top; each tab lays its groups out left to right; each group
' is a captioned panel whose items stand in columns of up to three. Text, Visible and Enabled act at
' once on the control shown; Click and SelectedIndexChanged are raised with the ribbon item as sender.
Imports System.Collections.ObjectModel

Namespace Global.C1.Win.C1Ribbon

    ''' <summary>A list of ribbon items that tells its owner when it changes.</summary>
    Public Class RibbonCollection(Of T As RibbonItem)
        Inherits Collection(Of T)
        Private ReadOnly mOwner As Object
        Private ReadOnly mChanged As Action

        Friend Sub New(ByVal owner As Object, ByVal changed As Action)
            mOwner = owner
            mChanged = changed
        End Sub

        Public Sub AddRange(ByVal items() As T)
            For Each it As T In items
                Add(it)
            Next
        End Sub

        ''' <summary>
        ''' Only inserting and Clear are overridden. Remove and assignment by index go through
        ''' RemoveItem and SetItem, which neither set Owner nor call the change callback, so the
        ''' owner's controls stay as they were until the next insert or clear. C1Ribbon updates the
        ''' ribbon on any change to its collections.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            mChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mChanged()
        End Sub
    End Class

    ''' <summary>Items of a group, menu, toolbar or combo box. Add(String) adds a RibbonButton.</summary>
    Public Class RibbonItemCollection
        Inherits RibbonCollection(Of RibbonItem)

        Friend Sub New(ByVal owner As Object, ByVal changed As Action)
            MyBase.New(owner, changed)
        End Sub

        Public Overloads Function Add(ByVal text As String) As RibbonButton
            Dim btn As New RibbonButton
            btn.Text = text
            Add(btn)
            Return btn
        End Function
    End Class

    ''' <summary>Base of every ribbon element: the state plus the WinForms control that shows it.</summary>
    Public MustInherit Class RibbonItem
        Inherits System.ComponentModel.Component

        Private mText As String = ""
        Private mVisible As Boolean = True
        Private mEnabled As Boolean = True
        Private mHost As Control
        Friend Owner As Object

        Public Event Click As EventHandler

        Public Property Name As String = ""

        Public Overridable Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = If(value, "")
                If mHost IsNot Nothing Then ShowText()
                Relayout()
            End Set
        End Property

        ' Kept apart from Control.Visible, which reads False while the parent is hidden.
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If mHost IsNot Nothing Then mHost.Visible = value
                Relayout()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                If mHost IsNot Nothing Then mHost.Enabled = value
            End Set
        End Property

        ''' <summary>The control showing this item, made on first use.</summary>
        Friend ReadOnly Property Host As Control
            Get
                If mHost Is Nothing Then
                    mHost = CreateHost()
                    mHost.Visible = mVisible
                    mHost.Enabled = mEnabled
                    ShowText()
                End If
                Return mHost
            End Get
        End Property

        Protected MustOverride Function CreateHost() As Control

        ''' <summary>The flat, self-sizing button of a ribbon button or menu.</summary>
        Friend Shared Function FlatButton() As Button
            Dim b As New Button
            b.FlatStyle = FlatStyle.Flat
            b.FlatAppearance.BorderSize = 0
            b.AutoSize = True
            b.AutoSizeMode = AutoSizeMode.GrowAndShrink
            b.MinimumSize = New Size(0, 24)
            Return b
        End Function

        Protected Overridable Sub ShowText()
            mHost.Text = mText
        End Sub

        ''' <summary>Asks whatever holds this item to lay its items out again.</summary>
        Friend Sub Relayout()
            If TypeOf Owner Is RibbonItem Then
                CType(Owner, RibbonItem).LayoutItems()
            ElseIf TypeOf Owner Is C1Ribbon Then
                CType(Owner, C1Ribbon).ShowTabs()
            End If
        End Sub

        Friend Overridable Sub LayoutItems()
        End Sub

        Friend Sub OnClick()
            If mEnabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Public Overrides Function ToString() As String
            Return mText
        End Function
    End Class

    Public Class RibbonButton
        Inherits RibbonItem

        Protected Overrides Function CreateHost() As Control
            Dim b As Button = FlatButton()
            b.Height = 24
            b.Padding = New Padding(2, 0, 2, 0)
            AddHandler b.Click, Sub() OnClick()
            Return b
        End Function
    End Class

    ''' <summary>An item holding items (menu, toolbar, group), laid out again when they change.</summary>
    Public MustInherit Class RibbonItemHolder
        Inherits RibbonItem

        Private mItems As RibbonItemCollection

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                If mItems Is Nothing Then mItems = New RibbonItemCollection(Me, AddressOf LayoutItems)
                Return mItems
            End Get
        End Property
    End Class

    ''' <summary>A button dropping down a menu of its items.</summary>
    Public Class RibbonMenu
        Inherits RibbonItemHolder

        Protected Overrides Function CreateHost() As Control
            Dim b As Button = FlatButton()
            AddHandler b.Click, Sub() DropDown(b)
            Return b
        End Function

        Protected Overrides Sub ShowText()
            Host.Text = Text & " " & ChrW(&H25BE)
        End Sub

        ' The menu is made afresh on each drop-down, so it shows the items' current state.
        Private Sub DropDown(ByVal b As Button)
            Dim cms As New ContextMenuStrip
            For Each it As RibbonItem In Items
                If Not it.Visible Then Continue For
                If TypeOf it Is RibbonSeparator Then
                    cms.Items.Add(New ToolStripSeparator)
                Else
                    Dim sub1 As RibbonItem = it
                    Dim mi As New ToolStripMenuItem(it.Text)
                    mi.Enabled = it.Enabled
                    AddHandler mi.Click, Sub() sub1.OnClick()
                    cms.Items.Add(mi)
                End If
            Next
            cms.Show(b, New Point(0, b.Height))
        End Sub
    End Class

    Public Class RibbonLabel
        Inherits RibbonItem

        Protected Overrides Function CreateHost() As Control
            Dim l As New Label
            l.AutoSize = True
            l.TextAlign = ContentAlignment.MiddleLeft
            l.Padding = New Padding(0, 4, 0, 0)
            Return l
        End Function
    End Class

    ''' <summary>In a group it starts a new column behind a vertical line.</summary>
    Public Class RibbonSeparator
        Inherits RibbonItem

        Protected Overrides Function CreateHost() As Control
            Dim p As New Label
            p.BorderStyle = BorderStyle.Fixed3D
            p.Width = 2
            Return p
        End Function

        Protected Overrides Sub ShowText()
        End Sub
    End Class

    Public Enum RibbonComboBoxStyle
        [Default]
        DropDownList
    End Enum

    ''' <summary>A combo box whose items are ribbon items (Add(String) adds a RibbonButton).</summary>
    Public Class RibbonComboBox
        Inherits RibbonItem

        Private mItems As RibbonItemCollection

        Public Event SelectedIndexChanged As EventHandler

        Public Property Width As Integer
            Get
                Return Host.Width
            End Get
            Set(ByVal value As Integer)
                Host.Width = value
                Relayout()
            End Set
        End Property

        Public ReadOnly Property Items As RibbonItemCollection
            Get
                If mItems Is Nothing Then mItems = New RibbonItemCollection(Me, AddressOf FillCombo)
                Return mItems
            End Get
        End Property

        ''' <summary>
        ''' This property is write-only here, whereas C1Ribbon's can also be read. Only DropDownList
        ''' is told apart: every other value gives an editable ComboBoxStyle.DropDown.
        ''' </summary>
        Public WriteOnly Property DropDownStyle As RibbonComboBoxStyle
            Set(ByVal value As RibbonComboBoxStyle)
                Combo.DropDownStyle = If(value = RibbonComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        ''' <summary>
        ''' SelectedIndex is read-only here, so code can select an item only by setting Text, unlike
        ''' C1Ribbon, whose SelectedIndex can also be set.
        ''' </summary>
        Public ReadOnly Property SelectedIndex As Integer
            Get
                Return Combo.SelectedIndex
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return Combo.Text
            End Get
            Set(ByVal value As String)
                Combo.Text = value
            End Set
        End Property

        Private ReadOnly Property Combo As ComboBox
            Get
                Return CType(Host, ComboBox)
            End Get
        End Property

        Protected Overrides Function CreateHost() As Control
            Dim cb As New ComboBox
            cb.Width = 120
            AddHandler cb.SelectedIndexChanged, Sub() RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            Return cb
        End Function

        Protected Overrides Sub ShowText()
        End Sub

        Private Sub FillCombo()
            Combo.Items.Clear()
            For Each it As RibbonItem In Items
                Combo.Items.Add(it)
            Next
        End Sub
    End Class

    Public Class RibbonDatePicker
        Inherits RibbonItem

        Public Property Value As Date
            Get
                Return CType(Host, DateTimePicker).Value
            End Get
            Set(ByVal v As Date)
                CType(Host, DateTimePicker).Value = v
            End Set
        End Property

        Protected Overrides Function CreateHost() As Control
            Dim d As New DateTimePicker
            d.Format = DateTimePickerFormat.Short
            d.Width = 100
            Return d
        End Function

        Protected Overrides Sub ShowText()
        End Sub
    End Class

    Public Class RibbonTextBox
        Inherits RibbonItem

        Public Property Width As Integer
            Get
                Return Host.Width
            End Get
            Set(ByVal value As Integer)
                Host.Width = value
                Relayout()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Host.Text
            End Get
            Set(ByVal value As String)
                Host.Text = value
            End Set
        End Property

        Protected Overrides Function CreateHost() As Control
            Dim t As New TextBox
            t.Width = 120
            Return t
        End Function

        Protected Overrides Sub ShowText()
        End Sub
    End Class

    ''' <summary>A row of items inside a group.</summary>
    Public Class RibbonToolBar
        Inherits RibbonItemHolder

        Protected Overrides Function CreateHost() As Control
            Dim f As New FlowLayoutPanel
            f.AutoSize = True
            f.WrapContents = False
            f.Margin = New Padding(0)
            Return f
        End Function

        Protected Overrides Sub ShowText()
        End Sub

        Friend Overrides Sub LayoutItems()
            Host.Controls.Clear()
            For Each it As RibbonItem In Items
                Host.Controls.Add(it.Host)
            Next
            Relayout()
        End Sub
    End Class

    ''' <summary>A captioned panel of items, standing in columns of up to three.</summary>
    Public Class RibbonGroup
        Inherits RibbonItemHolder

        Private mCaption As Label
        Friend Const GroupHeight As Integer = 100

        Protected Overrides Function CreateHost() As Control
            Dim p As New Panel
            p.Height = GroupHeight
            p.Margin = New Padding(0)
            mCaption = New Label
            mCaption.Dock = DockStyle.Bottom
            mCaption.Height = 16
            mCaption.TextAlign = ContentAlignment.MiddleCenter
            mCaption.ForeColor = Color.DimGray
            p.Controls.Add(mCaption)
            AddHandler p.Paint, Sub(s As Object, e As PaintEventArgs) e.Graphics.DrawLine(Pens.Silver, p.Width - 1, 4, p.Width - 1, p.Height - 4)
            Return p
        End Function

        Protected Overrides Sub ShowText()
            mCaption.Text = Text
        End Sub

        Friend Overrides Sub LayoutItems()
            Dim p As Control = Host
            p.SuspendLayout()
            For k As Integer = p.Controls.Count - 1 To 0 Step -1
                If p.Controls(k) IsNot mCaption Then p.Controls.RemoveAt(k)
            Next
            Dim x As Integer = 4, y As Integer = 4, colWidth As Integer = 0, rows As Integer = 0
            For Each it As RibbonItem In Items
                p.Controls.Add(it.Host)
            Next
            Dim i As Integer = 0
            While i < Items.Count
                Dim it As RibbonItem = Items(i)
                Dim c As Control = it.Host
                i += 1
                If Not it.Visible Then Continue While
                If TypeOf it Is RibbonToolBar AndAlso CType(it, RibbonToolBar).Items.Count = 0 Then Continue While
                If TypeOf it Is RibbonSeparator Then
                    If rows > 0 Then x += colWidth + 4
                    c.SetBounds(x, 4, 2, GroupHeight - 24)
                    x += 6 : y = 4 : colWidth = 0 : rows = 0
                    Continue While
                End If
                If rows = 3 Then
                    x += colWidth + 4 : y = 4 : colWidth = 0 : rows = 0
                End If
                Dim w As Integer = ItemWidth(c)
                c.SetBounds(x, y, w, 24)
                ' A label followed by a box shares its row, as "From [date]".
                If TypeOf it Is RibbonLabel AndAlso i < Items.Count AndAlso Items(i).Visible AndAlso IsBox(Items(i).Host) Then
                    Dim box As Control = Items(i).Host
                    box.SetBounds(x + w + 2, y, box.Width, 24)
                    w += 2 + box.Width
                    i += 1
                End If
                colWidth = Math.Max(colWidth, w)
                y += 26 : rows += 1
            End While
            p.Width = Math.Max(x + colWidth + 8, TextRenderer.MeasureText(Text, mCaption.Font).Width + 12)
            p.ResumeLayout()
            Relayout()
        End Sub

        Private Shared Function IsBox(ByVal c As Control) As Boolean
            Return TypeOf c Is ComboBox OrElse TypeOf c Is TextBox OrElse TypeOf c Is DateTimePicker
        End Function

        Private Shared Function ItemWidth(ByVal c As Control) As Integer
            If IsBox(c) Then Return c.Width
            Return c.PreferredSize.Width
        End Function
    End Class

    ''' <summary>A page of the ribbon: its groups stand left to right.</summary>
    Public Class RibbonTab
        Inherits RibbonItem

        Private mGroups As RibbonCollection(Of RibbonGroup)

        Public ReadOnly Property Groups As RibbonCollection(Of RibbonGroup)
            Get
                If mGroups Is Nothing Then mGroups = New RibbonCollection(Of RibbonGroup)(Me, AddressOf LayoutItems)
                Return mGroups
            End Get
        End Property

        Protected Overrides Function CreateHost() As Control
            Dim tp As New TabPage
            tp.BackColor = Color.FromArgb(240, 244, 250)
            Return tp
        End Function

        Friend Overrides Sub LayoutItems()
            Dim tp As Control = Host
            tp.SuspendLayout()
            tp.Controls.Clear()
            Dim x As Integer = 2
            For Each g As RibbonGroup In Groups
                Dim c As Control = g.Host
                tp.Controls.Add(c)
                If Not g.Visible Then Continue For
                c.Location = New Point(x, 0)
                x += c.Width + 2
            Next
            tp.ResumeLayout()
        End Sub
    End Class

    ''' <summary>The ribbon: a strip of tabs docked at the top of the form.</summary>
    Public Class C1Ribbon
        Inherits Control

        Private ReadOnly mTabControl As TabControl
        Private mTabs As RibbonCollection(Of RibbonTab)

        Public Sub New()
            mTabControl = New TabControl
            mTabControl.Dock = DockStyle.Fill
            Controls.Add(mTabControl)
            Dock = DockStyle.Top
            Height = RibbonGroup.GroupHeight + 30
        End Sub

        Public ReadOnly Property Tabs As RibbonCollection(Of RibbonTab)
            Get
                If mTabs Is Nothing Then mTabs = New RibbonCollection(Of RibbonTab)(Me, AddressOf ShowTabs)
                Return mTabs
            End Get
        End Property

        ''' <summary>Puts the visible tabs' pages on the tab control, keeping the current one.</summary>
        Friend Sub ShowTabs()
            ' Mono's SelectedTab throws while its index is stale after Clear, so read the index.
            Dim current As TabPage = Nothing
            Dim i As Integer = mTabControl.SelectedIndex
            If i >= 0 AndAlso i < mTabControl.Controls.Count Then current = mTabControl.TabPages(i)
            mTabControl.SuspendLayout()
            mTabControl.TabPages.Clear()
            For Each t As RibbonTab In Tabs
                If t.Visible Then mTabControl.TabPages.Add(CType(t.Host, TabPage))
            Next
            If current IsNot Nothing AndAlso mTabControl.TabPages.Contains(current) Then mTabControl.SelectedTab = current
            mTabControl.ResumeLayout()
        End Sub
    End Class

    ''' <summary>Holders the designer creates; they show nothing here.</summary>
    Public Class RibbonQat
        Inherits System.ComponentModel.Component
    End Class

    Public Class RibbonConfigToolBar
        Inherits System.ComponentModel.Component
    End Class

    Public Class RibbonApplicationMenu
        Inherits System.ComponentModel.Component
    End Class

End Namespace
