' Stand-in for the vendor navigator control library (namespace PureComponents.Navigator), which
' cannot be had. Written from this program's callers: an Outlook-bar style control whose groups
' are header bars (those up to the selected one at the top, the rest at the bottom) and whose
' selected group shows its nodes in a tree between them.

Public Class Navigator
    Inherits Control

    Public Event GroupAdded(ByVal oGroup As Group)
    Public Event GroupRemoved(ByVal oGroup As Group)
    Public Event BeforeGroupCollapse(ByVal oGroup As Group, ByVal e As CancelEventArgs)
    Public Event BeforeGroupExpand(ByVal oGroup As Group, ByVal e As CancelEventArgs)
    Public Event AfterGroupCollapse(ByVal oGroup As Group)
    Public Event AfterGroupExpand(ByVal oGroup As Group)
    Public Event AfterGroupPositionChange(ByVal oGroup As Group)
    Public Event GroupMouseDown(ByVal e As MouseEventArgs, ByVal oGroup As Group)
    Public Event GroupMouseUp(ByVal e As MouseEventArgs, ByVal oGroup As Group)
    Public Event GroupMouseMove(ByVal e As MouseEventArgs, ByVal oGroup As Group)
    Public Event GroupDragEnter(ByVal e As DragEventArgs, ByVal oGroup As Group)
    Public Event GroupDragDrop(ByVal e As DragEventArgs, ByVal oGroup As Group)

    Public Event NodeAdded(ByVal oNode As Node)
    Public Event NodeRemoved(ByVal oNode As Node)
    Public Event BeforeNodeSelect(ByVal oNode As Node, ByVal e As CancelEventArgs)
    Public Event AfterNodeSelect(ByVal oNode As Node)
    Public Event AfterNodePositionChange(ByVal oNode As Node)
    Public Event NodeMouseDown(ByVal e As MouseEventArgs, ByVal oNode As Node)
    Public Event NodeMouseUp(ByVal e As MouseEventArgs, ByVal oNode As Node)
    Public Event NodeMouseMove(ByVal e As MouseEventArgs, ByVal oNode As Node)
    Public Event NodeMouseDblClick(ByVal e As EventArgs, ByVal oNode As Node)
    Public Event NodeDragEnter(ByVal e As DragEventArgs, ByVal oNode As Node)
    Public Event NodeDragDrop(ByVal e As DragEventArgs, ByVal oNode As Node)

    Private ReadOnly _tree As TreeView
    Private ReadOnly _headerFont As Font
    Private _theme As NavigatorTheme = NavigatorTheme.Office2007Blue
    Private _selectedGroup As Group
    Private _selectedNode As Node
    Private _syncing As Boolean
    Private _downNode As Node

    ' Drag state: the node or group under the pointer, the key state last seen, the effects chosen.
    Private _dragTarget As Object
    Private _dragKeys As Integer
    Private _lastKeys As Integer
    Private _baseEffect As DragDropEffects
    Private _dragEffect As DragDropEffects

    Public Sub New()
        Groups = New GroupCollection(Me)
        Style = New NavigatorStyle(Me)
        _headerFont = New Font(Control.DefaultFont, FontStyle.Bold)
        _tree = New TreeView()
        _tree.HideSelection = False
        _tree.BorderStyle = BorderStyle.None
        AddHandler _tree.BeforeSelect, AddressOf Tree_BeforeSelect
        AddHandler _tree.MouseDown, AddressOf Tree_MouseDown
        AddHandler _tree.MouseUp, AddressOf Tree_MouseUp
        AddHandler _tree.MouseMove, AddressOf Tree_MouseMove
        AddHandler _tree.MouseDoubleClick, AddressOf Tree_MouseDoubleClick
        AddHandler _tree.DragEnter, AddressOf Part_DragEnter
        AddHandler _tree.DragOver, AddressOf Part_DragOver
        AddHandler _tree.DragDrop, AddressOf Part_DragDrop
        Controls.Add(_tree)
        ApplyStyle()
        ApplyTheme()
    End Sub

#Region "Properties"

    Public ReadOnly Property Groups As GroupCollection
    Public ReadOnly Property Style As NavigatorStyle

    ''' <summary>Menu for a right click where no group or node has its own.</summary>
    Public Shadows Property ContextMenu As ContextMenu

    Public Property Theme() As NavigatorTheme
        Get
            Return _theme
        End Get
        Set(ByVal value As NavigatorTheme)
            _theme = value
            ApplyTheme()
        End Set
    End Property

    ''' <summary>The expanded group. Setting it raises the collapse/expand events.</summary>
    Public Property SelectedGroup() As Group
        Get
            Return _selectedGroup
        End Get
        Set(ByVal value As Group)
            SelectGroup(value, False)
        End Set
    End Property

    Public ReadOnly Property SelectedNode() As Node
        Get
            Return _selectedNode
        End Get
    End Property

    ''' <summary>Also lets the node tree and the group headers take drops.</summary>
    Public Overrides Property AllowDrop() As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowDrop = value
            If _tree Is Nothing Then Return
            _tree.AllowDrop = value
            For Each g As Group In Groups.List
                g.Header.AllowDrop = value
            Next
        End Set
    End Property

#End Region

#Region "Selection"

    ' Raises BeforeGroupCollapse (old), BeforeGroupExpand (new), then AfterGroupCollapse (old)
    ' and AfterGroupExpand (new). A Cancel stops the change unless force is set.
    Friend Function SelectGroup(ByVal group As Group, ByVal force As Boolean) As Boolean
        If group Is _selectedGroup Then Return True
        If group IsNot Nothing AndAlso group.Owner IsNot Me Then
            Throw New ArgumentException("The group is not in this navigator.")
        End If
        Dim oldGroup As Group = _selectedGroup
        Dim e As New CancelEventArgs()
        If oldGroup IsNot Nothing Then
            RaiseEvent BeforeGroupCollapse(oldGroup, e)
            If e.Cancel AndAlso Not force Then Return False
        End If
        If group IsNot Nothing Then
            e = New CancelEventArgs()
            RaiseEvent BeforeGroupExpand(group, e)
            If e.Cancel AndAlso Not force Then Return False
        End If
        _selectedGroup = group
        _selectedNode = Nothing
        UpdateHeaders()
        RefreshTree()
        If oldGroup IsNot Nothing Then RaiseEvent AfterGroupCollapse(oldGroup)
        If group IsNot Nothing Then RaiseEvent AfterGroupExpand(group)
        Return True
    End Function

    ' Raises BeforeNodeSelect while SelectedNode is still the old node, switches the group when
    ' needed, then sets SelectedNode and raises AfterNodeSelect.
    Friend Function SelectNode(ByVal node As Node) As Boolean
        If node Is _selectedNode Then Return True
        If node.Navigator IsNot Me Then Return False
        Dim e As New CancelEventArgs()
        RaiseEvent BeforeNodeSelect(node, e)
        If e.Cancel Then Return False
        If node.Group IsNot _selectedGroup Then
            If Not SelectGroup(node.Group, False) Then Return False
            ' The expand handlers may already have selected it.
            If node Is _selectedNode Then Return True
        End If
        _selectedNode = node
        SyncTreeSelection()
        RaiseEvent AfterNodeSelect(node)
        Return True
    End Function

    Private Sub SyncTreeSelection()
        _syncing = True
        Try
            If _selectedNode IsNot Nothing AndAlso _selectedNode.View IsNot Nothing AndAlso _selectedNode.Group Is _selectedGroup Then
                _tree.SelectedNode = _selectedNode.View
            Else
                _tree.SelectedNode = Nothing
            End If
        Finally
            _syncing = False
        End Try
    End Sub

#End Region

#Region "Groups and nodes"

    Friend Sub AddGroup(ByVal group As Group)
        If group Is Nothing Then Throw New ArgumentNullException("group")
        If group.Owner IsNot Nothing Then group.Owner.RemoveGroup(group)
        Groups.List.Add(group)
        group.Owner = Me
        CreateHeader(group)
        If _selectedGroup Is Nothing Then SelectGroup(group, False)
        UpdateHeaders()
        RaiseEvent GroupAdded(group)
    End Sub

    ' A selected group first hands the selection to the next group (or the one before) through
    ' the group events, Cancel ignored; the last group just leaves none selected, without events.
    ' Then it is taken out and GroupRemoved is raised.
    Friend Sub RemoveGroup(ByVal group As Group)
        If group Is Nothing OrElse group.Owner IsNot Me Then Return
        If group Is _selectedGroup Then
            Dim i As Integer = Groups.List.IndexOf(group)
            If i + 1 < Groups.List.Count Then
                SelectGroup(Groups.List(i + 1), True)
            ElseIf i > 0 Then
                SelectGroup(Groups.List(i - 1), True)
            Else
                _selectedGroup = Nothing
                _selectedNode = Nothing
                RefreshTree()
            End If
        End If
        Groups.List.Remove(group)
        group.Owner = Nothing
        If group.Header IsNot Nothing Then
            Controls.Remove(group.Header)
            group.Header.Dispose()
            group.Header = Nothing
        End If
        UpdateHeaders()
        RaiseEvent GroupRemoved(group)
    End Sub

    Friend Sub MoveGroup(ByVal group As Group, ByVal index As Integer)
        Dim list As List(Of Group) = Groups.List
        Dim oldIndex As Integer = list.IndexOf(group)
        index = Math.Max(0, Math.Min(index, list.Count - 1))
        If oldIndex < 0 OrElse index = oldIndex Then Return
        Dim before() As Group = list.ToArray()
        list.RemoveAt(oldIndex)
        list.Insert(index, group)
        UpdateHeaders()
        RaiseEvent AfterGroupPositionChange(group)
        For i As Integer = 0 To list.Count - 1
            If list(i) IsNot group AndAlso before(i) IsNot list(i) Then
                RaiseEvent AfterGroupPositionChange(list(i))
            End If
        Next
    End Sub

    Friend Sub OnNodeAdded(ByVal node As Node)
        OnNodesChanged(node.Group)
        RaiseEvent NodeAdded(node)
    End Sub

    ' The node is already out of group. A selected node under it (or itself) is deselected.
    Friend Sub OnNodeRemoved(ByVal node As Node, ByVal group As Group)
        Dim p As Node = _selectedNode
        Do While p IsNot Nothing
            If p Is node Then
                _selectedNode = Nothing
                Exit Do
            End If
            p = p.Parent
        Loop
        OnNodesChanged(group)
        RaiseEvent NodeRemoved(node)
    End Sub

    Friend Sub OnNodesChanged(ByVal group As Group)
        If group Is _selectedGroup Then RefreshTree()
    End Sub

    Friend Sub RaiseNodePositionChange(ByVal node As Node)
        RaiseEvent AfterNodePositionChange(node)
    End Sub

#End Region

#Region "Look"

    Friend Sub ApplyStyle()
        _tree.HotTracking = Style.TrackNodeHover
        _tree.ShowLines = Style.ShowLines
        _tree.FullRowSelect = Style.FullRowSelect
    End Sub

    ' Header and background colours per theme (Blue, Black, Silver); the selected header is orange.
    Private Shared ReadOnly HeaderColors() As Color = {Color.FromArgb(191, 219, 255), Color.FromArgb(83, 83, 83), Color.FromArgb(208, 212, 221)}
    Private Shared ReadOnly BackColors() As Color = {Color.FromArgb(227, 239, 255), Color.FromArgb(235, 235, 235), Color.FromArgb(240, 241, 242)}

    Private Sub ApplyTheme()
        BackColor = BackColors(_theme)
        _tree.BackColor = BackColor
        UpdateHeaders()
    End Sub

    Private Sub UpdateHeaders()
        For Each g As Group In Groups.List
            Dim selected As Boolean = g Is _selectedGroup
            g.Header.BackColor = If(selected, Color.FromArgb(255, 213, 141), HeaderColors(_theme))
            g.Header.ForeColor = If(_theme = NavigatorTheme.Office2007Black AndAlso Not selected, Color.White, Color.Black)
        Next
        PerformLayout()
        Invalidate()
    End Sub

    Private Sub CreateHeader(ByVal group As Group)
        Dim header As New Label()
        group.Header = header
        header.AutoSize = False
        header.TextAlign = ContentAlignment.MiddleLeft
        header.BorderStyle = BorderStyle.FixedSingle
        header.Font = _headerFont
        header.Text = group.Text
        header.Tag = group
        header.AllowDrop = AllowDrop
        AddHandler header.MouseDown, AddressOf Header_MouseDown
        AddHandler header.MouseUp, AddressOf Header_MouseUp
        AddHandler header.MouseMove, AddressOf Header_MouseMove
        AddHandler header.DragEnter, AddressOf Part_DragEnter
        AddHandler header.DragOver, AddressOf Part_DragOver
        AddHandler header.DragDrop, AddressOf Part_DragDrop
        Controls.Add(header)
    End Sub

    ' Headers of the groups up to the selected one at the top, the tree below them, the other
    ' headers at the bottom.
    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
        MyBase.OnLayout(levent)
        If _tree Is Nothing Then Return
        Dim h As Integer = _headerFont.Height + 10
        Dim w As Integer = ClientSize.Width
        Dim list As List(Of Group) = Groups.List
        Dim sel As Integer = list.IndexOf(_selectedGroup)
        Dim y As Integer = 0
        For i As Integer = 0 To sel
            list(i).Header.SetBounds(0, y, w, h)
            y += h
        Next
        Dim bottom As Integer = ClientSize.Height - (list.Count - sel - 1) * h
        _tree.SetBounds(0, y, w, Math.Max(0, bottom - y))
        For i As Integer = sel + 1 To list.Count - 1
            list(i).Header.SetBounds(0, bottom, w, h)
            bottom += h
        Next
    End Sub

    ' Shows the selected group's nodes, all expanded.
    Private Sub RefreshTree()
        _syncing = True
        Try
            _tree.BeginUpdate()
            _tree.Nodes.Clear()
            If _selectedGroup IsNot Nothing Then AddViews(_tree.Nodes, _selectedGroup.Nodes)
            _tree.ExpandAll()
            _tree.EndUpdate()
        Finally
            _syncing = False
        End Try
        SyncTreeSelection()
    End Sub

    Private Shared Sub AddViews(ByVal target As TreeNodeCollection, ByVal nodes As NodeCollection)
        For Each n As Node In nodes
            Dim view As New TreeNode(n.Text)
            view.Tag = n
            n.View = view
            target.Add(view)
            AddViews(view.Nodes, n.Nodes)
        Next
    End Sub

    Private Sub ShowMenu(ByVal menu As ContextMenu, ByVal control As Control, ByVal location As Point)
        If menu Is Nothing Then menu = ContextMenu
        If menu IsNot Nothing Then menu.Show(control, location)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Right Then ShowMenu(Nothing, Me, e.Location)
    End Sub

#End Region

#Region "Tree events, drag and drop"

    ' The node on the row at y (client coordinates of the tree), or Nothing.
    Private Function NodeAt(ByVal y As Integer) As Node
        Dim view As TreeNode = _tree.TopNode
        Do While view IsNot Nothing
            If y >= view.Bounds.Top AndAlso y < view.Bounds.Bottom Then Return DirectCast(view.Tag, Node)
            view = view.NextVisibleNode
        Loop
        Return Nothing
    End Function

    ' Selection goes through SelectNode only; the tree's own selection changes are refused.
    Private Sub Tree_BeforeSelect(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs)
        If _syncing Then Return
        e.Cancel = True
        If e.Action = TreeViewAction.ByKeyboard AndAlso e.Node IsNot Nothing Then
            Dim n As Node = DirectCast(e.Node.Tag, Node)
            BeginInvoke(New MethodInvoker(Sub() SelectNode(n)))
        End If
    End Sub

    Private Sub Tree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim n As Node = NodeAt(e.Y)
        _downNode = n
        If n Is Nothing Then Return
        If e.Button = MouseButtons.Left OrElse e.Button = MouseButtons.Right Then SelectNode(n)
        RaiseEvent NodeMouseDown(e, n)
    End Sub

    Private Sub Tree_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim down As Node = _downNode
        _downNode = Nothing
        If down IsNot Nothing Then RaiseEvent NodeMouseUp(e, down)
        If e.Button = MouseButtons.Right Then
            Dim n As Node = NodeAt(e.Y)
            ShowMenu(If(n Is Nothing, Nothing, n.ContextMenu), _tree, e.Location)
        End If
    End Sub

    Private Sub Tree_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim n As Node = NodeAt(e.Y)
        If n IsNot Nothing Then RaiseEvent NodeMouseMove(e, n)
    End Sub

    Private Sub Tree_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim n As Node = NodeAt(e.Y)
        If n IsNot Nothing Then RaiseEvent NodeMouseDblClick(e, n)
    End Sub

    ' Mono leaves KeyState at 0 while dragging; the state is then read from the mouse buttons
    ' and modifier keys (at the drop: the state last seen while dragging).
    Private Function WithKeys(ByVal e As DragEventArgs, ByVal drop As Boolean) As DragEventArgs
        If e.KeyState <> 0 Then
            _lastKeys = e.KeyState
            Return e
        End If
        If Not drop Then
            Dim state As Integer = 0
            If (Control.MouseButtons And MouseButtons.Left) <> 0 Then state = state Or 1
            If (Control.MouseButtons And MouseButtons.Right) <> 0 Then state = state Or 2
            If (Control.MouseButtons And MouseButtons.Middle) <> 0 Then state = state Or 16
            If (Control.ModifierKeys And Keys.Shift) <> 0 Then state = state Or 4
            If (Control.ModifierKeys And Keys.Control) <> 0 Then state = state Or 8
            If (Control.ModifierKeys And Keys.Alt) <> 0 Then state = state Or 32
            _lastKeys = state
        End If
        Return New DragEventArgs(e.Data, _lastKeys, e.X, e.Y, e.AllowedEffect, e.Effect)
    End Function

    ' What a drag is over: the header's group, or the node under the pointer in the tree.
    Private Function DragTarget(ByVal sender As Object, ByVal e As DragEventArgs) As Object
        If sender Is _tree Then Return NodeAt(_tree.PointToClient(New Point(e.X, e.Y)).Y)
        Return GroupOf(sender)
    End Function

    ' Entering the tree or a header raises the navigator's DragEnter, then NodeDragEnter or
    ' GroupDragEnter for what is under the pointer (again whenever that or the key state changes).
    Private Sub Part_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim k As DragEventArgs = WithKeys(e, False)
        OnDragEnter(k)
        _baseEffect = k.Effect
        _dragKeys = -1
        TrackDrag(sender, k)
        e.Effect = k.Effect
    End Sub

    Private Sub Part_DragOver(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim k As DragEventArgs = WithKeys(e, False)
        TrackDrag(sender, k)
        e.Effect = k.Effect
    End Sub

    Private Sub TrackDrag(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim target As Object = DragTarget(sender, e)
        If target IsNot _dragTarget OrElse e.KeyState <> _dragKeys Then
            _dragTarget = target
            _dragKeys = e.KeyState
            e.Effect = _baseEffect
            If TypeOf target Is Node Then RaiseEvent NodeDragEnter(e, DirectCast(target, Node))
            If TypeOf target Is Group Then RaiseEvent GroupDragEnter(e, DirectCast(target, Group))
            _dragEffect = e.Effect
        Else
            e.Effect = _dragEffect
        End If
    End Sub

    ' NodeDragDrop or GroupDragDrop for what is under the drop point, then the navigator's own
    ' DragDrop, all with the effect chosen while dragging.
    Private Sub Part_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim k As DragEventArgs = WithKeys(e, True)
        Dim target As Object = DragTarget(sender, k)
        k.Effect = _dragEffect
        _dragTarget = Nothing
        If TypeOf target Is Node Then RaiseEvent NodeDragDrop(k, DirectCast(target, Node))
        If TypeOf target Is Group Then RaiseEvent GroupDragDrop(k, DirectCast(target, Group))
        OnDragDrop(k)
        e.Effect = k.Effect
    End Sub

#End Region

#Region "Header events"

    Private Shared Function GroupOf(ByVal header As Object) As Group
        Return DirectCast(DirectCast(header, Control).Tag, Group)
    End Function

    Private Sub Header_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim g As Group = GroupOf(sender)
        RaiseEvent GroupMouseDown(e, g)
        If e.Button = MouseButtons.Left AndAlso g.Owner Is Me Then SelectGroup(g, False)
    End Sub

    Private Sub Header_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim g As Group = GroupOf(sender)
        RaiseEvent GroupMouseUp(e, g)
        If e.Button = MouseButtons.Right Then ShowMenu(g.ContextMenu, DirectCast(sender, Control), e.Location)
    End Sub

    Private Sub Header_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        RaiseEvent GroupMouseMove(e, GroupOf(sender))
    End Sub

#End Region

End Class
