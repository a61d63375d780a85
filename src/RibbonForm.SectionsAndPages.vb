Imports PureComponents.Navigator

Partial Public Class RibbonForm

#Region "Section and Page Methods"
    Private Function NewNode(ByVal caption As String) As Node
        Dim oNode As New Node()
        oNode.Text = caption
        oNode.ContextMenu = NodeMenu
        oNode.ContextMenuSource = ContextMenuSource.ContextMenu
        Return oNode
    End Function

    ''' <summary>
    ''' Adds a section and selects it; the GroupAdded handler stores it. The callers store the
    ''' open page first, so the emptied editor is not taken for an edit of that page.
    ''' </summary>
    Private Sub AddGroup(ByVal caption As String)
        Dim oGroup As New Group()
        oGroup.Text = caption
        oGroup.ContextMenu = GroupMenu
        _nodeChanged = False
        _contentChanged = False
        Navigator1.Groups.Add(oGroup)
        Navigator1.SelectedGroup = oGroup
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Adds a page to the selected section, or under the selected page when asChild; the NodeAdded
    ''' handler stores it. The new page is selected and shows content, which is stored too.
    ''' </summary>
    Private Sub AddNode(ByVal caption As String, ByVal content As String, ByVal asChild As Boolean)
        Dim oNode As Node = NewNode(caption)
        _nodeChanged = True
        If asChild AndAlso Navigator1.SelectedNode IsNot Nothing Then
            Navigator1.SelectedNode.Nodes.Add(oNode)
        Else
            Navigator1.SelectedGroup.Nodes.Add(oNode)
        End If
        oNode.Select()
        If Not String.IsNullOrEmpty(content) Then
            If content.Contains("\rtf1") Then
                ContentBox.Rtf = content
            Else
                ContentBox.Text = content
            End If
            _contentChanged = True
            SaveNode(oNode)
        End If
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Stores a section's open page, caption and place; a new section gets its GroupId as its Tag.
    ''' </summary>
    Private Sub SaveGroup(ByVal oGroup As Group)
        If Navigator1.SelectedNode IsNot Nothing AndAlso Navigator1.SelectedNode.Group Is oGroup Then SaveNode(Navigator1.SelectedNode)
        Dim gData As New GroupData(_DocumentData, CInt(oGroup.Tag))
        gData.Caption = oGroup.Text
        gData.Index = oGroup.Index
        gData.Save()
        oGroup.Tag = gData.GroupId
        _groupChanged = False
    End Sub

    ''' <summary>
    ''' Stores the editor's text and the caption into the page's record when they changed.
    ''' </summary>
    Private Sub SaveNode(ByVal oNode As Node)
        If oNode Is Nothing OrElse Not (_nodeChanged Or _contentChanged) Then Return
        Dim nData As New NodeData(_DocumentData, CInt(oNode.Tag))
        nData.Caption = oNode.Text
        nData.Content = ContentBox.Rtf
        nData.Save()
        _nodeChanged = False
        _contentChanged = False
    End Sub

    Private Sub UpdateGroup(ByVal oGroup As Group)
        If oGroup Is Nothing Then Return
        Dim caption As String = AskText("Section name:", "Section", oGroup.Text)
        If caption = "" Then Return
        oGroup.Text = caption
        SaveGroup(oGroup)
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Asks for a new caption for the page; with store it is written to the page's record at once.
    ''' </summary>
    Private Sub UpdateNode(ByVal oNode As Node, ByVal store As Boolean)
        If oNode Is Nothing Then Return
        Dim caption As String = AskText("Page name:", "Page", oNode.Text)
        If caption = "" Then Return
        oNode.Text = caption
        If store Then
            Dim nData As New NodeData(_DocumentData, CInt(oNode.Tag))
            nData.Caption = caption
            nData.Save()
        End If
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Moves a page with its pages into another section, or under another page, and stores where
    ''' they now are. The moved page is then selected.
    ''' </summary>
    Private Sub MoveNode(ByVal oNode As Node, ByVal oGroup As Group, ByVal targetNode As Node)
        SaveNode(Navigator1.SelectedNode)
        ' With the flag off, the NodeAdded handler does not store the page again as a new one.
        _nodeChanged = False
        oNode.Remove()
        If targetNode IsNot Nothing Then
            targetNode.Nodes.Add(oNode)
        Else
            oGroup.Nodes.Add(oNode)
        End If
        StoreNodePlace(oNode)
        oNode.Select()
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Stores where every section and page stands, so the stored order is the one shown.
    ''' </summary>
    Private Sub StoreOrder()
        For Each oGroup As Group In Navigator1.Groups
            SaveGroup(oGroup)
            For Each oNode As Node In oGroup.Nodes
                StoreNodePlace(oNode)
            Next
        Next
    End Sub

    Private Sub StoreNodePlace(ByVal oNode As Node)
        Dim nData As New NodeData(_DocumentData, CInt(oNode.Tag))
        nData.GroupId = CInt(oNode.Group.Tag)
        nData.ParentId = If(oNode.Parent Is Nothing, -1, CInt(oNode.Parent.Tag))
        nData.Index = oNode.Index
        nData.Level = oNode.IndentLevel
        nData.Save()
        For Each child As Node In oNode.Nodes
            StoreNodePlace(child)
        Next
    End Sub

    Private Function GetNodeContent(ByVal oNode As Node) As String
        Return New NodeData(_DocumentData, CInt(oNode.Tag)).Content
    End Function

    Private Sub RemoveNode(ByVal oNode As Node)
        If oNode Is Nothing Then Return
        _nodeDeleted = True
        oNode.Remove()
        _selectedNode = Navigator1.SelectedNode
        SetChanged(True)
    End Sub

    Private Sub RemoveGroup(ByVal oGroup As Group)
        If oGroup Is Nothing Then Return
        _groupDeleted = True
        Navigator1.Groups.Remove(oGroup)
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Removes every section, the selected one last so that no other is selected on the way;
    ''' without deleteData their records stay (a document being replaced).
    ''' </summary>
    Private Sub RemoveAllGroups(Optional ByVal deleteData As Boolean = True)
        Dim selected As Group = Navigator1.SelectedGroup
        For index As Integer = Navigator1.Groups.Count - 1 To 0 Step -1
            If Navigator1.Groups(index) IsNot selected Then
                _groupDeleted = deleteData
                Navigator1.Groups.Remove(Navigator1.Groups(index))
            End If
        Next
        If selected IsNot Nothing Then
            _groupDeleted = deleteData
            Navigator1.Groups.Remove(selected)
        End If
        _selectedNode = Nothing
        If deleteData Then SetChanged(True)
    End Sub

    Private Sub ApplyNavigatorStyle(ByVal style As NavStyle)
        Navigator1.Style.TrackNodeHover = (style = NavStyle.Default)
        Navigator1.Style.FullRowSelect = (style = NavStyle.Default)
        Navigator1.Style.ShowLines = (style = NavStyle.Classic)
    End Sub
#End Region

#Region "Context Menu Configuration"
    Private Sub ConfigureNodeMenu()
        NodeMenu.MenuItems.Add("New Page", AddressOf AddNodeMenuItem_Click)
        NodeMenu.MenuItems.Add("New Child Page", AddressOf AddChildNodeMenuItem_Click)
        NodeMenu.MenuItems.Add("Edit", AddressOf EditNodeMenuItem_Click)
        NodeMenu.MenuItems.Add("Delete", AddressOf DeleteNodeMenuItem_Click)
        NodeMenu.MenuItems.Add("-")
        NodeMenu.MenuItems.Add("Move Top", AddressOf MoveNodeTopMenuItem_Click)
        NodeMenu.MenuItems.Add("Move Up", AddressOf MoveNodeUpMenuItem_Click)
        NodeMenu.MenuItems.Add("Move Down", AddressOf MoveNodeDownMenuItem_Click)
        NodeMenu.MenuItems.Add("Move Bottom", AddressOf MoveNodeBottomMenuItem_Click)
        NodeMenu.MenuItems.Add("Move Left", AddressOf MoveNodeLeftMenuItem_Click)
        NodeMenu.MenuItems.Add("Move Right", AddressOf MoveNodeRightMenuItem_Click)
        NodeMenu.MenuItems.Add("-")
        NodeMenu.MenuItems.Add("Export...", AddressOf ExportNodeContent_Click)
        NodeMenu.MenuItems.Add("Print...", AddressOf PrintNodeContent_Click)
    End Sub

    Private Sub ConfigureGroupMenu()
        GroupMenu.MenuItems.Add("New Section", AddressOf AddGroupMenuItem_Click)
        GroupMenu.MenuItems.Add("Edit", AddressOf EditGroupMenuItem_Click)
        GroupMenu.MenuItems.Add("Delete", AddressOf DeleteGroupMenuItem_Click)
        GroupMenu.MenuItems.Add("Delete All", AddressOf DeleteAllGroupsMenuItem_Click)
        GroupMenu.MenuItems.Add("-")
        GroupMenu.MenuItems.Add("Move Top", AddressOf MoveGroupTopMenuItem_Click)
        GroupMenu.MenuItems.Add("Move Up", AddressOf MoveGroupUpMenuItem_Click)
        GroupMenu.MenuItems.Add("Move Down", AddressOf MoveGroupDownMenuItem_Click)
        GroupMenu.MenuItems.Add("Move Bottom", AddressOf MoveGroupBottomMenuItem_Click)
        GroupMenu.MenuItems.Add("-")
        GroupMenu.MenuItems.Add("Export...", AddressOf ExportGroupContent_Click)
        GroupMenu.MenuItems.Add("Print...", AddressOf PrintGroupContent_Click)
    End Sub

    Private Sub ConfigureNavigatorMenu()
        NavigatorMenu.MenuItems.Add("New Section", AddressOf AddGroupMenuItem_Click)
        NavigatorMenu.MenuItems.Add("Delete All Sections", AddressOf DeleteAllGroupsMenuItem_Click)
    End Sub

    Private Sub ConfigureContentBoxMenu()
        ContentBoxMenu.MenuItems.Add("New Page from Selection", AddressOf AddNodeContentMenuItem_Click)
        ContentBoxMenu.MenuItems.Add("Export...", AddressOf ExportContentMenuItem_Click)
        ContentBoxMenu.MenuItems.Add("Import...", AddressOf ImportContentMenuItem_Click)
    End Sub
#End Region

End Class
