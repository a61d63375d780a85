Imports PureComponents.Navigator

Partial Public Class RibbonForm

#Region "Document Methods"
    ''' <summary>
    ''' Makes a new document (one section with one page), or opens one: a document, or a template
    ''' that becomes a new, unnamed document. With no fileName the user is asked for one.
    ''' </summary>
    Private Sub LoadDocumentData(ByVal action As FileAction, ByVal fileName As String)
        If action = FileAction.[New] Then
            _DocumentData = New DocumentData()
            RemoveAllGroups(False)
            AddGroup("New Section")
            AddNode("New Node", String.Empty, False)
        Else
            If fileName = "" Then
                fileName = AskFileName(OpenFileDialog1, _fileFilter, If(action = FileAction.Template, 2, 1))
                If fileName = "" Then Return
            End If
            _DocumentData = New DocumentData(fileName)
            If action = FileAction.Template Then
                _DocumentData.FileName = ""
            Else
                _mruManager.Add(fileName)
            End If
            PopulateNavigator()
        End If
        ReloadMru()
        NavRibbonToolbar.Enabled = True
        SplitContainer1.Enabled = True
        _contentChanged = False
        SetChanged(False)
    End Sub

    ''' <summary>
    ''' Stores the open page and writes the document to its file, asking for one on SaveAs or
    ''' when it has none. Returns False when nothing was written.
    ''' </summary>
    Private Function SaveDocumentData(ByVal action As FileAction) As Boolean
        If _DocumentData Is Nothing Then Return False
        SaveNode(Navigator1.SelectedNode)
        StoreOrder()
        Dim fileName As String = _DocumentData.FileName
        If action = FileAction.SaveAs OrElse fileName = "" Then
            fileName = AskFileName(SaveFileDialog1, _fileFilter, 1)
            If fileName = "" Then Return False
        End If
        _DocumentData.Save(fileName)
        _mruManager.Add(fileName)
        ReloadMru()
        SetChanged(False)
        Return True
    End Function

    ''' <summary>
    ''' Writes the document as a template; the open document keeps its own file.
    ''' </summary>
    Private Sub SaveTemplateData(ByVal action As FileAction)
        If _DocumentData Is Nothing Then Return
        SaveNode(Navigator1.SelectedNode)
        StoreOrder()
        Dim fileName As String = AskFileName(SaveFileDialog1, _fileFilter, 2)
        If fileName = "" Then Return
        Dim documentFile As String = _DocumentData.FileName
        _DocumentData.Save(fileName)
        _DocumentData.FileName = documentFile
        _mruManager.Add(fileName)
        ReloadMru()
    End Sub

    ''' <summary>
    ''' Asks to save unsaved changes, then leaves no document open.
    ''' </summary>
    Private Sub CloseDocumentData()
        If _appChanged Then
            Select Case AskToSave()
                Case DialogResult.Yes
                    If Not SaveDocumentData(FileAction.Save) Then Return
                Case DialogResult.Cancel
                    Return
            End Select
        End If
        RemoveAllGroups(False)
        ContentBox.Clear()
        _DocumentData = Nothing
        NavRibbonToolbar.Enabled = False
        SplitContainer1.Enabled = False
        SetChanged(False)
    End Sub

    Private Sub UpdateDocumentInfo(ByVal action As FileAction)
        If _DocumentData Is Nothing Then Return
        Dim title As String = AskText("Document title:", "Document Information", _DocumentData.Title)
        If title = "" Then Return
        _DocumentData.Title = title
        SetChanged(True)
    End Sub

    ''' <summary>
    ''' Shows the document's sections and pages in their stored order and selects the first page.
    ''' </summary>
    Private Sub PopulateNavigator()
        RemoveAllGroups(False)
        _nodeChanged = False
        For Each groupId As Integer In _DocumentData.GroupIds()
            Dim oGroup As New Group()
            oGroup.Text = New GroupData(_DocumentData, groupId).Caption
            oGroup.Tag = groupId
            oGroup.ContextMenu = GroupMenu
            Navigator1.Groups.Add(oGroup)
            PopulateNodes(oGroup.Nodes, groupId, -1)
        Next
        If Navigator1.Groups.Count > 0 Then
            Navigator1.SelectedGroup = Navigator1.Groups(0)
            If Navigator1.SelectedGroup.Nodes.Count > 0 Then Navigator1.SelectedGroup.Nodes(0).Select()
        End If
    End Sub

    Private Sub PopulateNodes(ByVal nodes As NodeCollection, ByVal groupId As Integer, ByVal parentId As Integer)
        For Each nodeId As Integer In _DocumentData.NodeIds(groupId, parentId)
            Dim nData As New NodeData(_DocumentData, nodeId)
            Dim oNode As Node = NewNode(nData.Caption)
            oNode.Key = nData.Key
            oNode.Tag = nodeId
            nodes.Add(oNode)
            PopulateNodes(oNode.Nodes, groupId, nodeId)
        Next
    End Sub

    Private Sub SetStatusBarDocumentInfo()
        If _DocumentData Is Nothing Then
            Text = _applicationTitle
            Ribbon1.StatusBar.Text = ""
        Else
            Text = _DocumentData.Title & If(_appChanged, " *", "") & " - " & _applicationTitle
            Ribbon1.StatusBar.Text = _DocumentData.Title & "    " & _DocumentData.FileName
        End If
        Ribbon1.Text = Text
    End Sub

    ''' <summary>
    ''' Keeps whether the document has unsaved changes and shows it in the title.
    ''' </summary>
    Private Sub SetChanged(ByVal changed As Boolean)
        _appChanged = changed
        SetStatusBarDocumentInfo()
    End Sub
#End Region

#Region "Dialogs"
    Private Function AskFileName(ByVal dialog As FileDialog, ByVal filter As String, ByVal filterIndex As Integer) As String
        dialog.Filter = filter
        dialog.FilterIndex = filterIndex
        dialog.FileName = ""
        If ShowModalDialog(dialog) <> DialogResult.OK Then Return ""
        Return dialog.FileName
    End Function

    ' Every dialog and question the form opens goes through these three.
    Protected Overridable Function ShowModalDialog(ByVal dialog As Object) As DialogResult
        Return dialog.ShowDialog(Me)
    End Function

    Protected Overridable Function AskText(ByVal prompt As String, ByVal title As String, ByVal text As String) As String
        Return InputBox(prompt, title, text)
    End Function

    Protected Overridable Function AskToSave() As DialogResult
        Return MessageBox.Show("Do you want to save your Document? Unsaved changes will be lost when it closes.", "Save Document", _
            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function
#End Region

End Class
