Imports PureComponents.Navigator
Partial Public Class RibbonForm
    Inherits Form

    Public Property SearchText() As String
        Get
            Return _searchText
        End Get
        Set(ByVal value As String)
            _searchText = value
        End Set
    End Property


#Region "Main Form Events ***********************************************************************"
    Private Sub RibbonForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case e.Control And Keys.X
                    CutRibbonButtonGroupItem_Click(sender, e)
                    e.Handled = True
                Case e.Control And Keys.V
                    PasteRibbonButton_Click(sender, e)
                    e.Handled = True

                    ' Command Hotkeys
                Case e.Control And Keys.N
                    LoadDocumentData(FileAction.[New], "")
                    UpdateDocumentInfo(FileAction.Update)
                    UpdateGroup(Navigator1.SelectedGroup)
                    ' This relies on the new document having a selected group with at least one
                    ' node, since Nodes(0) is read directly.
                    UpdateNode(Navigator1.SelectedGroup.Nodes(0), True)

                Case e.Control And Keys.O
                    LoadDocumentData(FileAction.Open, "")
                Case e.Control And Keys.S
                    SaveDocumentData(FileAction.Save)
                Case e.Control And Keys.P
                    If PrintDialog1.ShowDialog() = DialogResult.OK Then
                        PrintDocument1.Print()
                    End If
                Case e.Control And Keys.W
                    CloseDocumentData()
                Case e.Control And Keys.Q
                    Application.Exit()
            End Select
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub RibbonForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Check the command line in case the user opens a file (WriterPad WPad File)
        ' We open the document now instead of with the OnLoaded method in the MultiFace framework.
        For Each arg As String In My.Application.CommandLineArgs
            If System.IO.File.Exists(arg) Then
                ' Only the first command-line argument that names an existing file is opened; the
                ' other arguments are ignored.
                _DocumentData = New DocumentData(arg)

                'enable ribbon bar; we don't actually need to enable after loading a doocument because
                'this app always has a document on screen - unless the user has never saved a document
                If _DocumentData IsNot Nothing Then
                    NavRibbonToolbar.Enabled = True
                    ' Populate the Navigator
                    PopulateNavigator()
                    'Update StatusBar / FormTitle
                    SetStatusBarDocumentInfo()
                    ' A document just read from disk starts unmodified, so closing it straight
                    ' away raises no save prompt.
                    _contentChanged = False
                    SetChanged(False)
                    Exit For
                End If
            End If
        Next

        ' Load the Main Form Size from My.Settings
        Size = My.Settings.MainFormSize
        Location = My.Settings.MainFormLocation

        ' Load the Nav Style/Theme and default document properties
        _navStyle = CType(My.Settings.MainFormNavStyle, NavStyle)
        ' The navigator style is stored as an integer (see the CInt on save) and cast back to
        ' NavStyle here.
        _navTheme = My.Settings.MainFormNavTheme
        _includeHeaders = My.Settings.IncludeHeaders
        _textIndent = My.Settings.TextSpacing
        ApplyNavigatorStyle(_navStyle)
        Navigator1.Theme = _navTheme
    End Sub

    Private Sub RibbonForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If _appChanged Then
                Select Case MessageBox.Show("Do you want to save your Document? Unsaved changes will be lost when WriterPad exits.", "Save Document", _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button1)
                    Case DialogResult.Yes
                        ' Handle Yes
                        SaveDocumentData(FileAction.Save)
                        Exit Select
                    Case DialogResult.No
                        ' Handle No
                        Exit Select
                    Case Else
                        ' Handle Cancel
                        e.Cancel = True
                        ' Cancel returns before anything is written, so the MRU list, window
                        ' layout and preferences are not saved when the close is aborted.
                        Return
                End Select
            End If
            ' Cleared once the user has answered, so the prompt is not shown again while the
            ' application exits.
            _appChanged = False

            ' Save the MRU 
            _mruManager.Save()

            ' Main Form Size to My.Settings
            My.Settings.MainFormSize = Me.Size
            My.Settings.MainFormLocation = Me.Location

            ' Save the Nav Theme/Style and default document proj
            My.Settings.MainFormNavStyle = CInt(_navStyle)
            My.Settings.MainFormNavTheme = _navTheme
            My.Settings.IncludeHeaders = _includeHeaders
            My.Settings.TextSpacing = _textIndent
            My.Settings.Save()
        Catch ex As Exception

            Throw
        End Try
    End Sub

#End Region

#Region "Navigator Events ***********************************************************************"
    ' Collapse the active node if it is under the collapsed group 
    Private Sub Navigator1_AfterGroupCollapse(ByVal oGroup As Group) Handles Navigator1.AfterGroupCollapse
        If _selectedNode IsNot Nothing Then
            If _selectedNode.Group.Equals(oGroup) Then
                ' Clearing the remembered node lets AfterGroupExpand select the first node of the
                ' group when it is opened again.
                _selectedNode = Nothing
            End If
        End If

    End Sub

    Private Sub Navigator1_GroupAdded(ByVal oGroup As Group) Handles Navigator1.GroupAdded
        SaveGroup(oGroup)
    End Sub

    Private Sub Navigator1_BeforeGroupCollapse(ByVal oGroup As Group, ByVal e As System.ComponentModel.CancelEventArgs) Handles Navigator1.BeforeGroupCollapse
        ' The section's data is stored before it collapses, while its nodes are still shown.
        Try
            SaveGroup(oGroup)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub Navigator1_BeforeGroupExpand(ByVal oGroup As Group, ByVal e As System.ComponentModel.CancelEventArgs) Handles Navigator1.BeforeGroupExpand
    End Sub


    Private Sub Navigator1_AfterGroupExpand(ByVal oGroup As Group) Handles Navigator1.AfterGroupExpand
        Try
            'Select the first node in the group
            If Navigator1.SelectedGroup.Nodes.Count > 0 Then
                ' A node selected before the collapse is kept; the first node is selected only
                ' when none is remembered.
                If _selectedNode Is Nothing Then
                    Navigator1.SelectedGroup.Nodes(0).Select()
                End If
            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub Navigator1_GroupRemoved(ByVal oGroup As Group) Handles Navigator1.GroupRemoved
        ' Only removals flagged by _groupDeleted delete the stored section; any other removal
        ' leaves its data in place.
        If _groupDeleted Then
            Dim gData As New GroupData(_DocumentData, CInt(oGroup.Tag))
            gData.Delete()
            _groupChanged = False
            _groupDeleted = False
        End If
    End Sub

    Private Sub Navigator1_NodeAdded(ByVal oNode As Node) Handles Navigator1.NodeAdded
        If _nodeChanged Then
            Dim nData As New NodeData(_DocumentData)
            nData.GroupId = CInt(oNode.Group.Tag)
            nData.Index = oNode.Index
            nData.Level = oNode.IndentLevel
            If oNode.Parent Is Nothing Then
                ' A top-level node is stored with ParentId -1.
                nData.ParentId = -1
            Else
                nData.ParentId = CInt(oNode.Parent.Tag)
            End If
            nData.Key = oNode.Key
            nData.Caption = oNode.Text
            ' Clearing the editor first makes the stored content the RTF of an empty document
            ' rather than whatever the previous node showed.
            ContentBox.Clear()
            nData.Content = ContentBox.Rtf

            nData.Save()
            ' The NodeId assigned by Save becomes the Tag. Every later handler reads the node's
            ' record through CInt(Tag), so Save must run before this line.
            oNode.Tag = nData.NodeId
            _nodeChanged = False
            _contentChanged = False
        End If
        ContentBox.Focus()
    End Sub

    Private Sub Navigator1_BeforeNodeSelect(ByVal oNode As Node, ByVal e As System.ComponentModel.CancelEventArgs) Handles Navigator1.BeforeNodeSelect
        Try

            ' Navigator1.SelectedNode is still the outgoing node at this point, so its edits are
            ' stored before the editor is cleared for the incoming one.
            SaveNode(Navigator1.SelectedNode)
            ContentBox.Clear()
            _nodeChanged = False
            _contentChanged = False
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub Navigator1_AfterNodeSelect(ByVal oNode As Node) Handles Navigator1.AfterNodeSelect
        Try
            Dim nData As New NodeData(_DocumentData, CInt(Navigator1.SelectedNode.Tag))
            If nData.Content IsNot Nothing Then
                ' Content holding the RTF header marker is loaded as rich text; anything else is
                ' shown as plain text. Null content leaves the editor empty, as it was cleared
                ' before selection.
                If nData.Content.Contains("\rtf1\") Then
                    ContentBox.Rtf = nData.Content
                Else
                    ContentBox.Text = nData.Content
                End If
            End If
            _selectedNode = Navigator1.SelectedNode
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub Navigator1_AfterGroupPositionChange(ByVal oGroup As Group) Handles Navigator1.AfterGroupPositionChange
        Try
            Dim gData As New GroupData(_DocumentData, CInt(oGroup.Tag))
            ' The new position is written back at once, so the stored order follows the navigator
            ' after every reorder.
            gData.Index = oGroup.Index
            gData.Save()
            _groupChanged = False
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub Navigator1_AfterNodePositionChange(ByVal oNode As Node) Handles Navigator1.AfterNodePositionChange
        Try
            Dim nData As New NodeData(_DocumentData, CInt(oNode.Tag))
            nData.Index = oNode.Index
            ' Dragging can change both the position and the nesting depth, so both are stored.
            nData.Level = oNode.IndentLevel
            If oNode.Parent IsNot Nothing Then
                nData.ParentId = CInt(oNode.Parent.Tag)
            Else
                nData.ParentId = -1
            End If
            nData.Save()
            _nodeChanged = False
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub Navigator1_NodeRemoved(ByVal oNode As Node) Handles Navigator1.NodeRemoved
        ' Only removals flagged by _nodeDeleted delete the stored record. A node detached with
        ' Remove so it can be re-added elsewhere, as in the drop below, keeps its data.
        If _nodeDeleted Then
            Dim nData As New NodeData(_DocumentData, CInt(oNode.Tag))
            nData.Delete()
            _nodeChanged = False
            _nodeDeleted = False
            ContentBox.Clear()
        End If
    End Sub

    Private Sub Navigator1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles Navigator1.DragEnter
        ' KeyState bit value 8 is the CTRL key. Copy is chosen only when the drag source also
        ' allows copying; otherwise the drop is a move.
        If e.Data.GetDataPresent(DataFormats.Text) Or _
        e.Data.GetDataPresent(DataFormats.Rtf) Or _
        e.Data.GetDataPresent("PureComponents.Navigator.Node") Then
            ' Used to determine if the CTRL key is down and if we can make a copy
            If ((e.KeyState And 8) = 8 And _
             (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy) Then

                ' Make a copy that will not delete the original after drop
                e.Effect = DragDropEffects.Copy
            Else
                ' Default to moving the selected item
                e.Effect = DragDropEffects.Move
            End If
        End If

    End Sub

    Private Sub Navigator1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Navigator1.DragDrop
        ' A group or node drop handler that already acted sets _dragDropHandled; the drop is then
        ' skipped here and the flag is cleared so the next drag starts fresh.
        If Not _dragDropHandled Then

            If e.Data.GetDataPresent(DataFormats.Text) Or _
            e.Data.GetDataPresent(DataFormats.Rtf) Then
                Dim rtfText As String = CStr(e.Data.GetData(DataFormats.Rtf))
                If rtfText Is Nothing Then rtfText = CStr(e.Data.GetData(DataFormats.Text))
                'Rich TextBox sometimes may fail to copy rtf to the clipboard. 
                'The Cut will be handled by the ContentBox_Enter event 
                If rtfText = ContentBox.SelectedRtf Then
                    ContentBox.Cut()
                    _contentChanged = True
                    _nodeChanged = True
                End If


                'Save the current node
                SaveNode(Navigator1.SelectedNode)

                ' KeyState 2 means only the right mouse button is down with no modifier keys. A
                ' drop made that way first creates a new section for the dropped text.
                If e.KeyState = 2 Then
                    AddGroup("New Section")
                End If
                AddNode("New Node", rtfText, False)
            ElseIf e.Data.GetDataPresent("PureComponents.Navigator.Node") Then
                Dim draggedNode As Node = DirectCast(e.Data.GetData("PureComponents.Navigator.Node"), Node)
                ' The node is moved to the end of the currently selected group.
                MoveNode(draggedNode, Navigator1.SelectedGroup, Nothing)
            End If
        Else
            _dragDropHandled = False
        End If
    End Sub

    Private Sub Navigator1_GroupMouseDown(ByVal e As MouseEventArgs, ByVal oGroup As Group) Handles Navigator1.GroupMouseDown
        If e.Button = MouseButtons.Right And e.Clicks = 1 Then
            _clickedGroup = oGroup
            ' When the right click is not reported on a group, the selected group stands in as the
            ' clicked one.
            If _clickedGroup Is Nothing Then
                _clickedGroup = Navigator1.SelectedGroup
            End If
        End If
    End Sub

    Private Sub Navigator1_GroupMouseUp(ByVal e As MouseEventArgs, ByVal oGroup As Group) Handles Navigator1.GroupMouseUp

    End Sub

    Private Sub Navigator1_GroupMouseMove(ByVal e As MouseEventArgs, ByVal oGroup As Group) Handles Navigator1.GroupMouseMove

    End Sub

    Private Sub Navigator1_GroupDragEnter(ByVal e As DragEventArgs, ByVal oGroup As Group) Handles Navigator1.GroupDragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Or _
        e.Data.GetDataPresent(DataFormats.Rtf) Or _
        e.Data.GetDataPresent("PureComponents.Navigator.Node") Then
            ' Used to determine if the CTRL key is down and if we can make a copy
            If ((e.KeyState And 8) = 8 And _
             (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy) Then

                ' Make a copy that will not delete the original after drop
                e.Effect = DragDropEffects.Copy
            Else
                ' Default to moving the selected item
                e.Effect = DragDropEffects.Move
            End If
        End If
    End Sub

    Private Sub Navigator1_GroupDragDrop(ByVal e As DragEventArgs, ByVal oGroup As Group) Handles Navigator1.GroupDragDrop
        If e.Data.GetDataPresent(DataFormats.Text) Or _
        e.Data.GetDataPresent(DataFormats.Rtf) Then
            Dim rtfText As String = CStr(e.Data.GetData(DataFormats.Rtf))
            If rtfText Is Nothing Then rtfText = CStr(e.Data.GetData(DataFormats.Text))
            'Rich TextBox sometimes may fail to copy rtf to the clipboard. 
            'The Cut will be handled by the ContentBox_Enter event 
            If rtfText = ContentBox.SelectedRtf Then
                ContentBox.Cut()
                _contentChanged = True
                _nodeChanged = True
            End If

            SaveNode(Navigator1.SelectedNode)
            ' Switching the selected group first places the new node in the group that was dropped
            ' on.
            Navigator1.SelectedGroup = oGroup
            AddNode("New Node", rtfText, False)
            _dragDropHandled = True
        ElseIf e.Data.GetDataPresent("PureComponents.Navigator.Node") Then
            Dim draggedNode As Node = DirectCast(e.Data.GetData("PureComponents.Navigator.Node"), Node)
            MoveNode(draggedNode, oGroup, Nothing)
            _dragDropHandled = True
        Else
            _dragDropHandled = False
        End If
    End Sub

    Private Sub Navigator1_NodeMouseDown(ByVal e As MouseEventArgs, ByVal oNode As Node) Handles Navigator1.NodeMouseDown
        _mouseDown = True
    End Sub

    Private Sub Navigator1_NodeMouseUp(ByVal e As MouseEventArgs, ByVal oNode As Node) Handles Navigator1.NodeMouseUp
        _mouseDown = False
    End Sub

    Private Sub Navigator1_NodeMouseDblClick(ByVal e As EventArgs, ByVal oNode As Node) Handles Navigator1.NodeMouseDblClick
        UpdateNode(oNode, True)
    End Sub

    Private Sub Navigator1_NodeMouseMove(ByVal e As MouseEventArgs, ByVal oNode As Node) Handles Navigator1.NodeMouseMove
        If _mouseDown Then
            Dim sourceObject As New DataObject()
            sourceObject.SetData("PureComponents.Navigator.Node", oNode)
            ' The mouse-up is consumed by the drag, and moves still arrive while it runs, so the
            ' flag is reset before it starts to stop a further move from starting a second drag.
            _mouseDown = False
            Navigator1.DoDragDrop(sourceObject, DragDropEffects.All)
        End If
    End Sub

    Private Sub Navigator1_NodeDragEnter(ByVal e As DragEventArgs, ByVal oNode As Node) Handles Navigator1.NodeDragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Or _
        e.Data.GetDataPresent(DataFormats.Rtf) Or _
        e.Data.GetDataPresent("PureComponents.Navigator.Node") Then
            ' Used to determine if the CTRL key is down and if we can make a copy
            If ((e.KeyState And 8) = 8 And _
             (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy) Then

                ' Make a copy that will not delete the original after drop
                e.Effect = DragDropEffects.Copy
            Else
                ' Default to moving the selected item
                e.Effect = DragDropEffects.Move
            End If
        Else
            ' All other data formats cannot be dropped here.
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Navigator1_NodeDragDrop(ByVal e As DragEventArgs, ByVal oNode As Node) Handles Navigator1.NodeDragDrop
        Try

            If e.Data.GetDataPresent(DataFormats.Text) Or _
            e.Data.GetDataPresent(DataFormats.Rtf) Then
                Dim rtfText As String = CStr(e.Data.GetData(DataFormats.Rtf))
                If rtfText Is Nothing Then rtfText = CStr(e.Data.GetData(DataFormats.Text))
                'Rich TextBox sometimes may fail to copy rtf to the clipboard. 

                'The Cut will be handled by the ContentBox_Enter event 
                If rtfText = ContentBox.SelectedRtf Then
                    ContentBox.Cut()
                    _contentChanged = True
                    _nodeChanged = True
                End If
                SaveNode(Navigator1.SelectedNode)
                oNode.Select()
                AddNode("New Child Node", rtfText, True)
                _dragDropHandled = True


            ElseIf e.Data.GetDataPresent("PureComponents.Navigator.Node") Then

                If e.Effect = DragDropEffects.Move Then
                    ' CTRL Key is not held down, so this is a move
                    Dim draggedNode As Node = DirectCast(e.Data.GetData("PureComponents.Navigator.Node"), Node)
                    ' Refuses a drop onto the dragged node or anything beneath it: the target and
                    ' the nodes above it are walked up to the top.
                    Dim above As Node = oNode
                    Do While above IsNot Nothing AndAlso above IsNot draggedNode
                        above = above.Parent
                    Loop
                    If above Is Nothing Then
                        MoveNode(draggedNode, Nothing, oNode)
                    End If

                ElseIf e.Effect = DragDropEffects.Copy Then
                    ' CTRL Key is held down, so this is a copy! The open page is stored first, and
                    ' the copy is stored as it is added.
                    SaveNode(Navigator1.SelectedNode)
                    _nodeChanged = True
                    Dim CopyNode As New Node(oNode)
                    Dim draggedNode As Node = DirectCast(e.Data.GetData("PureComponents.Navigator.Node"), Node)

                    With CopyNode
                        .Text = draggedNode.Text
                        .Nodes.AddRange(draggedNode.Nodes)
                        .ContextMenu = NodeMenu
                        .ContextMenuSource = ContextMenuSource.ContextMenu
                    End With

                    'Copy the content of the node to the content box
                    Dim nContent As String = GetNodeContent(draggedNode)
                    CopyNode.Select()
                    ContentBox.Rtf = nContent
                    _contentChanged = True
                End If

                _dragDropHandled = True
            Else
                _dragDropHandled = False
            End If
            ' Mouse up was called before Mouse move so we need to make sure the drag is only for inside the navigator
            If _mouseDown Then
                _mouseDown = False
            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub


#End Region ' Navigator Events


End Class
