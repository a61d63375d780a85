' Stand-in for the vendor navigator control library (namespace PureComponents.Navigator), which
' cannot be had. Written from this program's callers: a node (page) of a group and its child list.

Public Class Node

    Private _text As String = ""

    ' The list holding the node, and the tree item that shows it while its group is selected.
    Friend Owner As NodeCollection
    Friend View As TreeNode

    Public Property Key As String = ""
    Public Property Tag As Object
    Public Property ContextMenu As ContextMenu
    Public Property ContextMenuSource As ContextMenuSource = ContextMenuSource.Inherit

    Public Sub New()
        Nodes = New NodeCollection(Me)
    End Sub

    ''' <summary>Creates the node as the last child of parent (raising NodeAdded when shown).</summary>
    Public Sub New(ByVal parent As Node)
        Me.New()
        parent.Nodes.Add(Me)
    End Sub

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            If View IsNot Nothing Then View.Text = value
        End Set
    End Property

    Public ReadOnly Property Nodes As NodeCollection

    ''' <summary>The node this one sits under; Nothing at the top of a group.</summary>
    Public ReadOnly Property Parent() As Node
        Get
            If Owner Is Nothing Then Return Nothing
            Return Owner.OwnerNode
        End Get
    End Property

    Public ReadOnly Property Group() As Group
        Get
            If Owner Is Nothing Then Return Nothing
            Return Owner.Group
        End Get
    End Property

    ''' <summary>Position among its siblings; -1 when the node sits nowhere.</summary>
    Public ReadOnly Property Index() As Integer
        Get
            If Owner Is Nothing Then Return -1
            Return Owner.IndexOf(Me)
        End Get
    End Property

    ''' <summary>0 at the top of a group, 1 for its children and so on.</summary>
    Public ReadOnly Property IndentLevel() As Integer
        Get
            Dim level As Integer = 0
            Dim p As Node = Parent
            Do While p IsNot Nothing
                level += 1
                p = p.Parent
            Loop
            Return level
        End Get
    End Property

    ''' <summary>The captions from the top node down to this one, joined with "\".</summary>
    Public ReadOnly Property FullPath() As String
        Get
            If Parent Is Nothing Then Return Text
            Return Parent.FullPath & "\" & Text
        End Get
    End Property

    Friend ReadOnly Property Navigator() As Navigator
        Get
            Dim g As Group = Group
            If g Is Nothing Then Return Nothing
            Return g.Owner
        End Get
    End Property

    Public Sub [Select]()
        Dim nav As Navigator = Navigator
        If nav IsNot Nothing Then nav.SelectNode(Me)
    End Sub

    Public Sub Remove()
        If Owner IsNot Nothing Then Owner.Remove(Me)
    End Sub

    Public Sub MoveTop()
        MoveTo(Owner, 0)
    End Sub

    Public Sub MoveUp()
        If Index > 0 Then MoveTo(Owner, Index - 1)
    End Sub

    Public Sub MoveDown()
        If Owner IsNot Nothing AndAlso Index < Owner.Count - 1 Then MoveTo(Owner, Index + 1)
    End Sub

    Public Sub MoveBottom()
        If Owner IsNot Nothing Then MoveTo(Owner, Owner.Count - 1)
    End Sub

    ''' <summary>Moves the node out to its parent's level, right after its old parent.</summary>
    Public Sub MoveLeft()
        Dim p As Node = Parent
        If p Is Nothing OrElse p.Owner Is Nothing Then Return
        MoveTo(p.Owner, p.Index + 1)
    End Sub

    ''' <summary>Moves the node in, as the last child of the sibling just above it.</summary>
    Public Sub MoveRight()
        Dim i As Integer = Index
        If i <= 0 Then Return
        Dim target As NodeCollection = Owner(i - 1).Nodes
        MoveTo(target, target.Count)
    End Sub

    ' Places the node at index of target (its final position) and raises AfterNodePositionChange
    ' for it and then for every other node whose Index, IndentLevel or Parent changed.
    Private Sub MoveTo(ByVal target As NodeCollection, ByVal index As Integer)
        If Owner Is Nothing Then Return
        If target Is Owner AndAlso index = Me.Index Then Return

        Dim affected As New List(Of Node)
        affected.Add(Me)
        AddDescendants(Me, affected)
        For Each n As Node In Owner
            If n IsNot Me Then affected.Add(n)
        Next
        If target IsNot Owner Then
            For Each n As Node In target
                affected.Add(n)
            Next
        End If
        Dim oldIndex(affected.Count - 1) As Integer
        Dim oldLevel(affected.Count - 1) As Integer
        Dim oldParent(affected.Count - 1) As Node
        For i As Integer = 0 To affected.Count - 1
            oldIndex(i) = affected(i).Index
            oldLevel(i) = affected(i).IndentLevel
            oldParent(i) = affected(i).Parent
        Next

        Owner.RemoveInternal(Me)
        target.InsertInternal(index, Me)

        Dim nav As Navigator = Navigator
        If nav Is Nothing Then Return
        nav.OnNodesChanged(Group)
        For i As Integer = 0 To affected.Count - 1
            Dim n As Node = affected(i)
            If i = 0 OrElse n.Index <> oldIndex(i) OrElse n.IndentLevel <> oldLevel(i) OrElse n.Parent IsNot oldParent(i) Then
                nav.RaiseNodePositionChange(n)
            End If
        Next
    End Sub

    Private Shared Sub AddDescendants(ByVal node As Node, ByVal list As List(Of Node))
        For Each child As Node In node.Nodes
            list.Add(child)
            AddDescendants(child, list)
        Next
    End Sub

End Class

''' <summary>The nodes of a group (top level) or the children of a node.</summary>
Public Class NodeCollection
    Implements IEnumerable(Of Node)

    Private ReadOnly _list As New List(Of Node)
    Private ReadOnly _group As Group
    ' The node whose children these are (Nothing for a group's top level).
    Friend ReadOnly OwnerNode As Node

    Friend Sub New(ByVal group As Group)
        _group = group
    End Sub

    Friend Sub New(ByVal parent As Node)
        OwnerNode = parent
    End Sub

    Friend ReadOnly Property Group() As Group
        Get
            If _group IsNot Nothing Then Return _group
            Return OwnerNode.Group
        End Get
    End Property

    Private ReadOnly Property Navigator() As Navigator
        Get
            Dim g As Group = Group
            If g Is Nothing Then Return Nothing
            Return g.Owner
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As Node
        Get
            Return _list(index)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function IndexOf(ByVal node As Node) As Integer
        Return _list.IndexOf(node)
    End Function

    Public Sub Add(ByVal node As Node)
        Insert(_list.Count, node)
    End Sub

    ''' <summary>Adds each node in turn (a node that sits elsewhere is moved here).</summary>
    Public Sub AddRange(ByVal nodes As IEnumerable)
        Dim items As New List(Of Node)
        For Each n As Object In nodes
            items.Add(DirectCast(n, Node))
        Next
        For Each n As Node In items
            Add(n)
        Next
    End Sub

    ''' <summary>Puts node at index; a node that sits elsewhere is first removed from there.</summary>
    Public Sub Insert(ByVal index As Integer, ByVal node As Node)
        If node Is Nothing Then Throw New ArgumentNullException("node")
        Dim p As Node = OwnerNode
        Do While p IsNot Nothing
            If p Is node Then Throw New ArgumentException("A node cannot be placed under itself.")
            p = p.Parent
        Loop
        If node.Owner IsNot Nothing Then
            If node.Owner Is Me AndAlso node.Index < index Then index -= 1
            node.Owner.Remove(node)
        End If
        index = Math.Max(0, Math.Min(index, _list.Count))
        InsertInternal(index, node)
        Dim nav As Navigator = Navigator
        If nav IsNot Nothing Then nav.OnNodeAdded(node)
    End Sub

    Public Sub Remove(ByVal node As Node)
        If node Is Nothing OrElse node.Owner IsNot Me Then Return
        Dim nav As Navigator = Navigator
        Dim g As Group = Group
        RemoveInternal(node)
        If nav IsNot Nothing Then nav.OnNodeRemoved(node, g)
    End Sub

    Friend Sub InsertInternal(ByVal index As Integer, ByVal node As Node)
        _list.Insert(index, node)
        node.Owner = Me
    End Sub

    Friend Sub RemoveInternal(ByVal node As Node)
        _list.Remove(node)
        node.Owner = Nothing
    End Sub

    ' Enumerates a copy, so the collection may change inside a For Each.
    Public Function GetEnumerator() As IEnumerator(Of Node) Implements IEnumerable(Of Node).GetEnumerator
        Return DirectCast(_list.ToArray(), IEnumerable(Of Node)).GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
