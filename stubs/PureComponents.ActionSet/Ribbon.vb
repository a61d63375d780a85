' Stand-in for the vendor ribbon library PureComponents.ActionSet (which cannot be had): the ribbon,
' its application menu, quick access toolbar, status bar, tabs and panels, written from the callers
' on plain Windows Forms controls.

Namespace RibbonUI

    ''' <summary>
    ''' The ribbon: a caption row (application button, quick access toolbar, caption, help button),
    ''' the tab headers, the selected tab, the client container and a status bar at the bottom.
    ''' </summary>
    Public Class Ribbon
        Inherits RibbonContainer

        Private Const CaptionHeight As Integer = 26
        Private Const TabStripHeight As Integer = 24
        Private Const TabHeight As Integer = 100
        Private Const StatusHeight As Integer = 22

        Public Event RibbonApplicationMenuItemClick As EventHandler(Of RibbonMenuItemEventArgs)
        Public Event RibbonApplicationMenuRecentFileClick As EventHandler(Of RibbonRecentFileClickEventArgs)
        Public Event RibbonApplicationMenuOptionsButtonClick As EventHandler
        Public Event RibbonApplicationMenuExitButtonClick As EventHandler
        Public Event RibbonQuickAccessBarItemClick As EventHandler(Of RibbonQuickAccessBarButtonEventArgs)
        Public Event HelpButtonClick As EventHandler

        Friend ReadOnly Tips As New ToolTip()
        Private ReadOnly _caption As New Label()
        Private ReadOnly _closeButton As New RibbonButton() With {.Text = "X"}
        Private _selectedTab As RibbonTab
        Private _clientContainer As RibbonScrollablePanel

        Public Sub New()
            BackColor = Color.FromArgb(223, 233, 245)
            Tips.ShowAlways = True
            ApplicationButton = New RibbonApplicationButton(Me)
            QuickAccessToolbar = New RibbonQuickAccessToolbar(Me)
            Tabs = New RibbonCollection(Of RibbonTab)(AddressOf TabAdded, AddressOf TabRemoved)
            _caption.TextAlign = ContentAlignment.MiddleCenter
            _caption.BackColor = Color.Transparent
            HelpButton.Text = "?"
            AddHandler HelpButton.Click, Sub(sender, e) OnHelpButtonClick()
            ' The form has no border of its own: the ribbon's caption row closes it.
            AddHandler _closeButton.Click, Sub(sender, e) FindForm().Close()
            Controls.AddRange(New Control() {ApplicationButton, QuickAccessToolbar, _caption, HelpButton, _closeButton, StatusBar})
        End Sub

        Public ReadOnly Property ApplicationButton As RibbonApplicationButton
        Public ReadOnly Property QuickAccessToolbar As RibbonQuickAccessToolbar
        Public ReadOnly Property StatusBar As New RibbonStatusBar()
        Public ReadOnly Property Tabs As RibbonCollection(Of RibbonTab)
        ''' <summary>The "?" button at the top right; a click raises HelpButtonClick.</summary>
        Public ReadOnly Property HelpButton As New RibbonButton()
        Public Property DropShadow As Boolean
        Public Property FormBackground As RibbonBackground

        ''' <summary>The tab shown; a click on a tab's header selects it.</summary>
        Public Property SelectedTab As RibbonTab
            Get
                Return _selectedTab
            End Get
            Set(value As RibbonTab)
                _selectedTab = value
                For Each tab As RibbonTab In Tabs
                    tab.Visible = tab Is value
                    tab.Header.Selected = tab Is value
                Next
            End Set
        End Property

        ''' <summary>The panel filling the space under the tabs, above the status bar.</summary>
        Public Property ClientContainer As RibbonScrollablePanel
            Get
                Return _clientContainer
            End Get
            Set(value As RibbonScrollablePanel)
                _clientContainer = value
                If value IsNot Nothing AndAlso value.Parent IsNot Me Then Controls.Add(value)
                PerformLayout()
            End Set
        End Property

        Private Sub TabAdded(index As Integer, tab As RibbonTab)
            tab.Header.Tag = tab
            AddHandler tab.Header.Click, AddressOf TabHeader_Click
            Controls.Add(tab.Header)
            If tab.Parent IsNot Me Then Controls.Add(tab)
            If _selectedTab Is Nothing Then SelectedTab = tab Else tab.Visible = False
            PerformLayout()
        End Sub

        Private Sub TabRemoved(tab As RibbonTab)
            RemoveHandler tab.Header.Click, AddressOf TabHeader_Click
            Controls.Remove(tab.Header)
            If tab Is _selectedTab Then SelectedTab = If(Tabs.Count > 0, Tabs(0), Nothing)
            PerformLayout()
        End Sub

        Private Sub TabHeader_Click(sender As Object, e As EventArgs)
            SelectedTab = DirectCast(DirectCast(sender, Control).Tag, RibbonTab)
        End Sub

        Private Sub OnHelpButtonClick()
            RaiseEvent HelpButtonClick(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnApplicationMenuItemClick(item As RibbonMenuItem)
            RaiseEvent RibbonApplicationMenuItemClick(Me, New RibbonMenuItemEventArgs(item))
        End Sub

        Friend Sub OnApplicationMenuRecentFileClick(index As Integer)
            RaiseEvent RibbonApplicationMenuRecentFileClick(Me, New RibbonRecentFileClickEventArgs(index))
        End Sub

        Friend Sub OnApplicationMenuOptionsButtonClick()
            RaiseEvent RibbonApplicationMenuOptionsButtonClick(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnApplicationMenuExitButtonClick()
            RaiseEvent RibbonApplicationMenuExitButtonClick(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnQuickAccessBarItemClick(button As RibbonQuickAccessBarButton)
            RaiseEvent RibbonQuickAccessBarItemClick(Me, New RibbonQuickAccessBarButtonEventArgs(button))
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            _caption.Text = Text
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim width As Integer = ClientSize.Width
            Dim height As Integer = ClientSize.Height
            ApplicationButton.SetBounds(2, 2, 50, CaptionHeight - 4)
            QuickAccessToolbar.Location = New Point(ApplicationButton.Right + 4, 1)
            _closeButton.SetBounds(width - 26, 2, 24, CaptionHeight - 4)
            HelpButton.SetBounds(width - 52, 2, 24, CaptionHeight - 4)
            _caption.SetBounds(QuickAccessToolbar.Right + 4, 0, Math.Max(0, HelpButton.Left - QuickAccessToolbar.Right - 8), CaptionHeight)

            ' The tabs are as high as their highest group panel needs.
            Dim tabsHeight As Integer = TabHeight
            For Each tab As RibbonTab In Tabs
                For Each child As Control In tab.Controls
                    tabsHeight = Math.Max(tabsHeight, child.Height + 6)
                Next
            Next
            Dim x As Integer = 4
            For Each tab As RibbonTab In Tabs
                Dim headerWidth As Integer = TextRenderer.MeasureText(tab.Text, Font).Width + 20
                tab.Header.SetBounds(x, CaptionHeight, headerWidth, TabStripHeight)
                x += headerWidth + 2
                tab.SetBounds(0, CaptionHeight + TabStripHeight, width, tabsHeight)
            Next

            Dim top As Integer = CaptionHeight + TabStripHeight + tabsHeight + 2
            StatusBar.SetBounds(0, height - StatusHeight, width, StatusHeight)
            If _clientContainer IsNot Nothing Then
                _clientContainer.SetBounds(1, top, Math.Max(0, width - 2), Math.Max(0, height - StatusHeight - top))
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Tips.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' The button at the top left. A click shows the application menu: MenuItems, then the
    ''' RecentFiles entries, the Options button (when OptionsButtonVisible) and the Exit button.
    ''' </summary>
    Public Class RibbonApplicationButton
        Inherits RibbonButton

        Private ReadOnly _ribbon As Ribbon
        Private ReadOnly _menu As New ContextMenuStrip() With {.ShowItemToolTips = True}

        Friend Sub New(ribbon As Ribbon)
            _ribbon = ribbon
            MenuItems = RibbonMenuItem.CreateCollection(_menu.Items, Nothing, AddressOf ribbon.OnApplicationMenuItemClick)
            Text = "File"
        End Sub

        Public ReadOnly Property MenuItems As RibbonCollection(Of ToolStripItem)
        Public ReadOnly Property RecentFiles As New List(Of String)
        Public Property OptionsButtonVisible As Boolean

        Public Property Icon As Image

        ''' <summary>
        ''' Brings the application menu up to date and returns it (a click on the button shows it).
        ''' After MenuItems come, when there are recent files, a separator and an entry per file
        ''' (Name "RecentFile" &amp; index), then a separator, "Options" (Name "OptionsButton", only
        ''' when OptionsButtonVisible) and "Exit" (Name "ExitButton").
        ''' </summary>
        Public Function BuildMenu() As ContextMenuStrip
            While _menu.Items.Count > MenuItems.Count
                Dim old As ToolStripItem = _menu.Items(_menu.Items.Count - 1)
                _menu.Items.Remove(old)
                old.Dispose()
            End While
            If RecentFiles.Count > 0 Then _menu.Items.Add(New ToolStripSeparator())
            For index As Integer = 0 To RecentFiles.Count - 1
                Dim position As Integer = index
                AddEntry(RecentFiles(index), "RecentFile" & index, Sub() _ribbon.OnApplicationMenuRecentFileClick(position))
            Next
            _menu.Items.Add(New ToolStripSeparator())
            If OptionsButtonVisible Then AddEntry("Options", "OptionsButton", AddressOf _ribbon.OnApplicationMenuOptionsButtonClick)
            AddEntry("Exit", "ExitButton", AddressOf _ribbon.OnApplicationMenuExitButtonClick)
            Return _menu
        End Function

        Private Sub AddEntry(text As String, name As String, chosen As Action)
            Dim entry As New ToolStripMenuItem(text)
            entry.Name = name
            AddHandler entry.Click, Sub(sender, e) chosen()
            _menu.Items.Add(entry)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            BuildMenu().Show(Me, New Point(0, Height))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _menu.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>The small toolbar next to the application button.</summary>
    Public Class RibbonQuickAccessToolbar
        Inherits ToolStrip

        Friend ReadOnly Ribbon As Ribbon

        Friend Sub New(ribbon As Ribbon)
            MyBase.New(New ToolStripItem() {})
            Me.Ribbon = ribbon
            Dock = DockStyle.None
            GripStyle = ToolStripGripStyle.Hidden
            ShowItemToolTips = True
            RenderMode = ToolStripRenderMode.System
            BackColor = ribbon.BackColor
            Font = ribbon.Font
        End Sub
    End Class

    ''' <summary>The status bar at the bottom of the ribbon; it shows its Text.</summary>
    Public Class RibbonStatusBar
        Inherits Label

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
            Padding = New Padding(6, 0, 0, 0)
            BackColor = Color.FromArgb(200, 216, 237)
        End Sub
    End Class

    ''' <summary>The panel the ribbon's containers are built on (the designer initializes them).</summary>
    Public Class RibbonContainer
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Sub DrawFrame(g As Graphics)
            Using pen As New Pen(Color.FromArgb(150, 172, 204))
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>A ribbon tab: its group panels in a row, in the order they were added.</summary>
    Public Class RibbonTab
        Inherits RibbonContainer

        ''' <summary>The tab's header button in the ribbon; a click on it selects the tab.</summary>
        Public ReadOnly Property Header As New RibbonButtonGroupItem() With {.Selectable = False}

        Public Sub New()
            BackColor = Color.FromArgb(245, 248, 252)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            Header.Text = Text
            If Parent IsNot Nothing Then Parent.PerformLayout()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim x As Integer = 3
            For Each child As Control In Controls
                child.Location = New Point(x, 3)
                x += child.Width + 3
            Next
        End Sub
    End Class

    ''' <summary>A group of a tab: its buttons at their places, its caption (Text) at the bottom.</summary>
    Public Class RibbonGroupPanel
        Inherits RibbonContainer

        Public Property DialogLauncherScreenTip As ActionScreenTip
        Public Property ShowDialogLauncher As Boolean
        Public Property LayoutType As RibbonLayoutType

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim captionArea As New Rectangle(0, Height - 16, Width, 16)
            Using brush As New SolidBrush(Color.FromArgb(214, 226, 242))
                e.Graphics.FillRectangle(brush, captionArea)
            End Using
            DrawFrame(e.Graphics)
            TextRenderer.DrawText(e.Graphics, Text, Font, captionArea, ForeColor, TextFormatFlags.HorizontalCenter Or _
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix)
        End Sub
    End Class

    ''' <summary>A framed block of buttons, each at the place the designer gives.</summary>
    Public Class RibbonButtonGroup
        Inherits RibbonContainer

        Public Property LayoutType As RibbonLayoutType
        Public Property FillLayout As Boolean

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawFrame(e.Graphics)
        End Sub
    End Class

    ''' <summary>A small toolbar holding ribbon buttons at their places.</summary>
    Public Class RibbonToolbar
        Inherits RibbonContainer

        Public Sub New()
            BackColor = Color.FromArgb(223, 233, 245)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            DrawFrame(e.Graphics)
        End Sub
    End Class

    ''' <summary>
    ''' A panel showing its InnerControl filling it. While the designer initializes it, the inner
    ''' control keeps the size the designer gives, so the program can size its controls from it.
    ''' </summary>
    Public Class RibbonScrollablePanel
        Inherits RibbonContainer

        Private _innerControl As Control
        Private _initializing As Boolean

        Public Property FormBackground As RibbonBackground

        Public Property InnerControl As Control
            Get
                Return _innerControl
            End Get
            Set(value As Control)
                If _innerControl IsNot Nothing Then Controls.Remove(_innerControl)
                _innerControl = value
                If value IsNot Nothing Then
                    Controls.Add(value)
                    If Not _initializing Then value.Dock = DockStyle.Fill
                End If
            End Set
        End Property

        Public Overrides Sub BeginInit()
            _initializing = True
        End Sub

        Public Overrides Sub EndInit()
            _initializing = False
            If _innerControl IsNot Nothing Then _innerControl.Dock = DockStyle.Fill
        End Sub
    End Class

    Public Class RibbonPanel
        Inherits RibbonContainer

        Public Property FormBackground As RibbonBackground
    End Class

    ''' <summary>Holds the ribbon's look settings; the stand-in draws one fixed look.</summary>
    Public Class RibbonThemeController
        Inherits Component
        Implements ISupportInitialize

        Public Property Color As RibbonThemeColor
        Public Property Font As Font
        Public Property ScreenTipFont As Font
        Public Property TransitionTime As Integer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
