' Stand-in for the vendor ribbon library PureComponents.ActionSet (which cannot be had): the menu
' items, screen tip, enumerations, event arguments, item collection and licensing holder, written
' from the callers.

''' <summary>Keeps the run-time license key the program sets. Nothing checks it.</summary>
Public Class Licensing
    Public Shared Property RunTimeLicenseKey As String
End Class

Namespace Common

    Public Enum ImageAlignment
        Left
    End Enum

End Namespace

Namespace Controls

    ''' <summary>A button's tooltip: Text, then Description on a second line.</summary>
    Public Class ActionScreenTip
        Public Property Active As Boolean = True
        Public Property Description As String = ""
        Public Property Image As Image
        Public Property Text As String = ""

        Friend ReadOnly Property TipText As String
            Get
                If Not Active Then Return ""
                Return If(String.IsNullOrEmpty(Description), Text, Text & vbCrLf & Description)
            End Get
        End Property
    End Class

End Namespace

Namespace Items

    ''' <summary>
    ''' A menu entry. A click (or PerformClick) raises the click event of the menu that holds it,
    ''' found through the parent items of a sub-menu. Description shows as its tooltip.
    ''' </summary>
    Public Class RibbonMenuItem
        Inherits ToolStripMenuItem

        Private _subitems As RibbonCollection(Of ToolStripItem)
        Friend ParentMenuItem As RibbonMenuItem
        Friend ChosenHandler As Action(Of RibbonMenuItem)

        Public Property Description As String
            Get
                Return ToolTipText
            End Get
            Set(value As String)
                ToolTipText = value
            End Set
        End Property

        ''' <summary>The entries of this item's sub-menu.</summary>
        Public ReadOnly Property Subitems As RibbonCollection(Of ToolStripItem)
            Get
                If _subitems Is Nothing Then
                    DropDown.ShowItemToolTips = True
                    _subitems = CreateCollection(DropDownItems, Me, Nothing)
                End If
                Return _subitems
            End Get
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim top As RibbonMenuItem = Me
            While top.ParentMenuItem IsNot Nothing
                top = top.ParentMenuItem
            End While
            If top.ChosenHandler IsNot Nothing Then top.ChosenHandler(Me)
        End Sub

        ''' <summary>Menu entries kept in step with the ToolStrip items that show them.</summary>
        Friend Shared Function CreateCollection(target As ToolStripItemCollection, parent As RibbonMenuItem, _
                                                chosen As Action(Of RibbonMenuItem)) As RibbonCollection(Of ToolStripItem)
            Return New RibbonCollection(Of ToolStripItem)( _
                Sub(index As Integer, item As ToolStripItem)
                    target.Insert(index, item)
                    Dim menuItem As RibbonMenuItem = TryCast(item, RibbonMenuItem)
                    If menuItem IsNot Nothing Then
                        menuItem.ParentMenuItem = parent
                        menuItem.ChosenHandler = chosen
                    End If
                End Sub, _
                Sub(item As ToolStripItem) target.Remove(item))
        End Function
    End Class

    Public Class RibbonMenuTopLevelItem
        Inherits RibbonMenuItem
    End Class

    Public Class RibbonMenuSeparator
        Inherits ToolStripSeparator
    End Class

End Namespace

Namespace RibbonUI

    Public Enum RibbonLayoutType
        OneRow
        Flow
        Horizontal
    End Enum

    Public Enum RibbonThemeColor
        Blue
    End Enum

    Public Enum RibbonBackground
        None
    End Enum

    Public Class RibbonMenuItemEventArgs
        Inherits EventArgs

        Public Sub New(menuItem As RibbonMenuItem)
            Me.MenuItem = menuItem
        End Sub

        Public ReadOnly Property MenuItem As RibbonMenuItem
    End Class

    Public Class RibbonRecentFileClickEventArgs
        Inherits EventArgs

        Public Sub New(index As Integer)
            Me.Index = index
        End Sub

        ''' <summary>The 0-based position of the entry in RecentFiles.</summary>
        Public ReadOnly Property Index As Integer
    End Class

    Public Class RibbonQuickAccessBarButtonEventArgs
        Inherits EventArgs

        Public Sub New(button As RibbonQuickAccessBarButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As RibbonQuickAccessBarButton
    End Class

    ''' <summary>A collection that tells its owner of each entry added or removed.</summary>
    Public Class RibbonCollection(Of T)
        Inherits Collection(Of T)

        Private ReadOnly _added As Action(Of Integer, T)
        Private ReadOnly _removed As Action(Of T)

        Friend Sub New(added As Action(Of Integer, T), removed As Action(Of T))
            _added = added
            _removed = removed
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            _added(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item As T = Me(index)
            MyBase.RemoveItem(index)
            _removed(item)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub

        Protected Overrides Sub ClearItems()
            While Count > 0
                RemoveItem(Count - 1)
            End While
        End Sub
    End Class

End Namespace
