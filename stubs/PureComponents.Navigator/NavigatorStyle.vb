' Stand-in for the vendor navigator control library (namespace PureComponents.Navigator), which
' cannot be had. Written from this program's callers: theme, style, menu source and licensing.

Public Enum NavigatorTheme
    Office2007Blue
    Office2007Black
    Office2007Silver
End Enum

''' <summary>Where a node's right-click menu comes from.</summary>
Public Enum ContextMenuSource
    Inherit
    ContextMenu
End Enum

''' <summary>Look of the navigator's node tree.</summary>
Public Class NavigatorStyle

    Private ReadOnly _owner As Navigator
    Private _trackNodeHover As Boolean
    Private _showLines As Boolean = True
    Private _fullRowSelect As Boolean

    Friend Sub New(ByVal owner As Navigator)
        _owner = owner
    End Sub

    Public Property TrackNodeHover() As Boolean
        Get
            Return _trackNodeHover
        End Get
        Set(ByVal value As Boolean)
            _trackNodeHover = value
            _owner.ApplyStyle()
        End Set
    End Property

    Public Property ShowLines() As Boolean
        Get
            Return _showLines
        End Get
        Set(ByVal value As Boolean)
            _showLines = value
            _owner.ApplyStyle()
        End Set
    End Property

    Public Property FullRowSelect() As Boolean
        Get
            Return _fullRowSelect
        End Get
        Set(ByVal value As Boolean)
            _fullRowSelect = value
            _owner.ApplyStyle()
        End Set
    End Property

End Class

''' <summary>Keeps the run-time key the program sets; nothing checks it.</summary>
Public NotInheritable Class Licensing

    Public Shared Property RunTimeLicenseKey As String

End Class
