' Stand-in for the vendor ribbon library PureComponents.ActionSet (which cannot be had): the buttons,
' the text box and the quick access toolbar button of the ribbon, written from the callers.

Namespace RibbonUI

    ''' <summary>
    ''' A ribbon button: a Button drawn flat with a caption, its Text or else the screen tip's text,
    ''' shortened to fit, so every button can be seen and clicked.
    ''' </summary>
    Public Class RibbonButton
        Inherits Button

        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private _screenTip As ActionScreenTip
        Private _hot As Boolean
        Private _down As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                     ControlStyles.ResizeRedraw, True)
        End Sub

        Public Shadows Property ImageAlign As ImageAlignment

        Public Property ScreenTip As ActionScreenTip
            Get
                Return _screenTip
            End Get
            Set(value As ActionScreenTip)
                _screenTip = value
                UpdateTip()
            End Set
        End Property

        ''' <summary>Drawn pressed (a toggle that is on, or the selected tab).</summary>
        Friend Overridable ReadOnly Property Highlighted As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Room kept at the right for a drop-down arrow.</summary>
        Protected Overridable ReadOnly Property ArrowWidth As Integer
            Get
                Return 0
            End Get
        End Property

        Private ReadOnly Property Caption As String
            Get
                If Text <> "" Then Return Text
                If _screenTip Is Nothing OrElse _screenTip.Text = "" Then Return Name
                ' A shortcut hint, as in "Bold (Ctrl + B)", is left to the tooltip.
                Dim hint As Integer = _screenTip.Text.IndexOf(" (")
                Return If(hint > 0, _screenTip.Text.Substring(0, hint), _screenTip.Text)
            End Get
        End Property

        ''' <summary>The text when it fits, else the first letters of each word, as many as fit.</summary>
        Private Shared Function FitCaption(text As String, font As Font, width As Integer) As String
            If text = "" OrElse TextRenderer.MeasureText(text, font).Width <= width Then Return text
            Dim words() As String = text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim result As String = text
            For letters As Integer = words.Max(Function(word) word.Length) - 1 To 1 Step -1
                Dim count As Integer = letters
                result = String.Concat(words.Select(Function(word) word.Substring(0, Math.Min(count, word.Length))))
                If TextRenderer.MeasureText(result, font).Width <= width Then Exit For
            Next
            Return result
        End Function

        Private Sub UpdateTip()
            Dim owner As Control = Parent
            While owner IsNot Nothing AndAlso Not TypeOf owner Is Ribbon
                owner = owner.Parent
            End While
            If owner IsNot Nothing Then
                DirectCast(owner, Ribbon).Tips.SetToolTip(Me, If(_screenTip IsNot Nothing, _screenTip.TipText, Text))
            End If
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            UpdateTip()
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' A mouse click leaves the keyboard focus where it was (in the editor), as on a ribbon;
            ' the button stays selectable otherwise, so PerformClick works.
            If m.Msg = WM_LBUTTONDOWN Then SetStyle(ControlStyles.Selectable, False)
            MyBase.WndProc(m)
            SetStyle(ControlStyles.Selectable, True)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hot = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hot = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _down = e.Button = MouseButtons.Left
            Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _down = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            Invalidate()
            MyBase.OnEnabledChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim back As Color = Color.FromArgb(250, 252, 255)
            If Not Enabled Then
                back = Color.FromArgb(238, 240, 244)
            ElseIf _down OrElse Highlighted Then
                back = Color.FromArgb(255, 206, 128)
            ElseIf _hot Then
                back = Color.FromArgb(255, 236, 178)
            End If
            Using brush As New SolidBrush(back)
                g.FillRectangle(brush, ClientRectangle)
            End Using
            Using pen As New Pen(If(Highlighted, Color.FromArgb(194, 118, 43), Color.FromArgb(150, 172, 204)))
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using

            ' Images are not drawn: the program has none (its resources hold no images).
            Dim area As New Rectangle(2, 1, Width - 4 - ArrowWidth, Height - 2)
            TextRenderer.DrawText(g, FitCaption(Caption, Font, area.Width), Font, area, If(Enabled, ForeColor, SystemColors.GrayText), _
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or _
                                  TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix)
        End Sub
    End Class

    ''' <summary>
    ''' A button of a button group. A Selectable item is a toggle: a click flips Selected (drawn
    ''' pressed) before Click is raised; the program also sets Selected to show the selection's state.
    ''' </summary>
    Public Class RibbonButtonGroupItem
        Inherits RibbonButton

        Private _selected As Boolean

        Public Property Selectable As Boolean = True
        Public Property LeftEdge As Boolean
        Public Property RightEdge As Boolean

        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(value As Boolean)
                _selected = value
                Invalidate()
            End Set
        End Property

        Friend Overrides ReadOnly Property Highlighted As Boolean
            Get
                Return _selected
            End Get
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If Selectable Then Selected = Not _selected
            MyBase.OnClick(e)
        End Sub
    End Class

    ''' <summary>A button that opens a menu of its MenuItems; choosing one raises MenuItemClick.</summary>
    Public Class RibbonDropDownButton
        Inherits RibbonButton

        Public Event MenuItemClick As EventHandler(Of RibbonMenuItemEventArgs)

        Private ReadOnly _menu As New ContextMenuStrip() With {.ShowItemToolTips = True}

        Public Sub New()
            MenuItems = RibbonMenuItem.CreateCollection(_menu.Items, Nothing, AddressOf OnMenuItemChosen)
        End Sub

        Public ReadOnly Property MenuItems As RibbonCollection(Of ToolStripItem)
        Public Property AssociatedMenu As ContextMenuStrip

        Protected Overrides ReadOnly Property ArrowWidth As Integer
            Get
                Return 10
            End Get
        End Property

        Private Sub OnMenuItemChosen(item As RibbonMenuItem)
            RaiseEvent MenuItemClick(Me, New RibbonMenuItemEventArgs(item))
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            _menu.Show(Me, New Point(0, Height))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = Width - ArrowWidth - 1
            Dim y As Integer = Height \ 2 - 1
            Using brush As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
                e.Graphics.FillPolygon(brush, New Point() {New Point(x, y), New Point(x + 6, y), New Point(x + 3, y + 3)})
            End Using
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _menu.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A text box showing a short text (the program's word count).</summary>
    Public Class RibbonTextBox
        Inherits TextBox

        Public Sub New()
            BorderStyle = BorderStyle.None
        End Sub
    End Class

    ''' <summary>
    ''' A button of the quick access toolbar; a click raises the ribbon's RibbonQuickAccessBarItemClick.
    ''' Without an image it shows the screen tip's text.
    ''' </summary>
    Public Class RibbonQuickAccessBarButton
        Inherits ToolStripButton

        Private _screenTip As ActionScreenTip

        Public Property ScreenTip As ActionScreenTip
            Get
                Return _screenTip
            End Get
            Set(value As ActionScreenTip)
                _screenTip = value
                If value IsNot Nothing Then
                    ToolTipText = value.TipText
                    If Text = "" Then Text = value.Text
                End If
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using pen As New Pen(Color.FromArgb(150, 172, 204))
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim bar As RibbonQuickAccessToolbar = TryCast(Owner, RibbonQuickAccessToolbar)
            If bar IsNot Nothing Then bar.Ribbon.OnQuickAccessBarItemClick(Me)
        End Sub
    End Class

End Namespace
