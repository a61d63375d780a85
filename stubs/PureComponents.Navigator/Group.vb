' Stand-in for the vendor navigator control library (namespace PureComponents.Navigator), which
' cannot be had. Written from this program's callers: a group (section) and the group list.

Public Class Group

    Private _text As String = ""

    ' The navigator holding the group, and the header bar that shows it there.
    Friend Owner As Navigator
    Friend Header As Label

    Public Property Tag As Object
    Public Property ContextMenu As ContextMenu

    Public Sub New()
        Nodes = New NodeCollection(Me)
    End Sub

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            If Header IsNot Nothing Then Header.Text = value
        End Set
    End Property

    ''' <summary>The top-level nodes of the group.</summary>
    Public ReadOnly Property Nodes As NodeCollection

    ''' <summary>Position in the navigator's Groups; -1 when not in a navigator.</summary>
    Public ReadOnly Property Index() As Integer
        Get
            If Owner Is Nothing Then Return -1
            Return Owner.Groups.IndexOf(Me)
        End Get
    End Property

    Public Sub MoveTop()
        If Owner IsNot Nothing Then Owner.MoveGroup(Me, 0)
    End Sub

    Public Sub MoveUp()
        If Owner IsNot Nothing AndAlso Index > 0 Then Owner.MoveGroup(Me, Index - 1)
    End Sub

    Public Sub MoveDown()
        If Owner IsNot Nothing AndAlso Index < Owner.Groups.Count - 1 Then Owner.MoveGroup(Me, Index + 1)
    End Sub

    Public Sub MoveBottom()
        If Owner IsNot Nothing Then Owner.MoveGroup(Me, Owner.Groups.Count - 1)
    End Sub

End Class

''' <summary>The groups of a navigator, in display order.</summary>
Public Class GroupCollection
    Implements IEnumerable(Of Group)

    Private ReadOnly _owner As Navigator
    Friend ReadOnly List As New List(Of Group)

    Friend Sub New(ByVal owner As Navigator)
        _owner = owner
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Group
        Get
            Return List(index)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public Function IndexOf(ByVal group As Group) As Integer
        Return List.IndexOf(group)
    End Function

    Public Sub Add(ByVal group As Group)
        _owner.AddGroup(group)
    End Sub

    Public Sub Remove(ByVal group As Group)
        _owner.RemoveGroup(group)
    End Sub

    ' Enumerates a copy, so the collection may change inside a For Each.
    Public Function GetEnumerator() As IEnumerator(Of Group) Implements IEnumerable(Of Group).GetEnumerator
        Return DirectCast(List.ToArray(), IEnumerable(Of Group)).GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
