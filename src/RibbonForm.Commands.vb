' Routes the main window's ribbon, application menu, quick access bar, context menu and mouse
' events to document, section, node and editor operations, and builds the window at startup. The
' constructor sets the runtime licenses, builds the designer controls, places ContentBox and
' Navigator1 in the two SplitContainer1 panels and then loads a new empty document. Node commands
' act on Navigator1.SelectedNode, and the group menu acts on _clickedGroup. Every add command
' first calls SaveNode on the selected node and then clears ContentBox before AddNode or AddGroup
' runs. Edits set _contentChanged and _nodeChanged through ContentBox_TextChanged, and the recent
' files list in the ribbon is rebuilt from _mruManager after each open.
Imports System.Drawing.Printing
Imports PureComponents.Navigator
Imports PureComponents.ActionSet
Imports PureComponents.ActionSet.Items
Imports PureComponents.ActionSet.RibbonUI
Imports PureComponents.ActionSet.Licensing
Imports Microsoft.Win32
Imports System.Xml

Partial Public Class RibbonForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Of these four menus, the shown code attaches ContentBoxMenu to ContentBox and NavigatorMenu
    ''' to Navigator1, in ConfigureContentBox and ConfigureNavigator.
    ''' </summary>
    Protected WithEvents NodeMenu As New ContextMenu
    Protected WithEvents GroupMenu As New ContextMenu
    Protected WithEvents NavigatorMenu As New ContextMenu
    Protected WithEvents ContentBoxMenu As New ContextMenu

    Private _applicationTitle As String = "WriterPadFree"
    ''' <summary>
    ''' Common dialog filter in description|pattern pairs, so it holds two choices: FilterIndex 1 is
    ''' documents and 2 is templates, and each accepts its own extension or .xml.
    ''' </summary>
    Private _fileFilter As String = "WriterPad Document Files (*.wxd;*.xml)|*.wxd;*.xml|WriterPad Template Files (*.wxt;*.xml)|*.wxt;*.xml"
    ''' <summary>
    ''' FilterIndex 1 selects RTF output and 2 selects plain text.
    ''' </summary>
    Private _exportFilter As String = "RichText Files (*.rtf)|*.rtf|Text Files (*.txt)|*.txt"

    Private _navTheme As NavigatorTheme = NavigatorTheme.Office2007Blue
    Private _navStyle As NavStyle = NavStyle.Default

    ''' <summary>
    ''' Both controls are created when the form is constructed, but they only appear once
    ''' ConfigureNavigator and ConfigureContentBox add them to the split panels.
    ''' </summary>
    Public WithEvents Navigator1 As New Navigator
    Public WithEvents ContentBox As New RichTextBoxAdvanced
    Private _searchText As String = ""

#Region "ContextMenus"
#End Region

#Region "NavigatorMenu"
    'NavigatorMenu

    'MoveNodeTopMenuItem
    Private Sub MoveNodeTopMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The node menu handlers expect a selected node, because they call into
        ' Navigator1.SelectedNode without checking it for Nothing.
        Navigator1.SelectedNode.MoveTop()
    End Sub

    'MoveNodeUpMenuItem
    Private Sub MoveNodeUpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator1.SelectedNode.MoveUp()
    End Sub

    'MoveNodeDownMenuItem
    Private Sub MoveNodeDownMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator1.SelectedNode.MoveDown()
    End Sub

    'MoveNodeBottomMenuItem
    Private Sub MoveNodeBottomMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator1.SelectedNode.MoveBottom()
    End Sub

    'MoveNodeLeftMenuItem
    Private Sub MoveNodeLeftMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator1.SelectedNode.MoveLeft()
    End Sub

    'MoveNodeRightMenuItem
    Private Sub MoveNodeRightMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Navigator1.SelectedNode.MoveRight()
    End Sub

    'AddNodeMenuItem
    Private Sub AddNodeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' SaveNode runs while ContentBox still holds the selected node's text, and only afterwards
        ' is the box emptied for the node that AddNode creates.
        SaveNode(Navigator1.SelectedNode)
        ContentBox.Clear()
        ' The sibling and child commands differ only in the title and the last argument, which is
        ' False here and True for a child node.
        AddNode("New Node", String.Empty, False)
    End Sub

    'AddChildNodeMenuItem
    Private Sub AddChildNodeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveNode(Navigator1.SelectedNode)
        ContentBox.Clear()
        AddNode("New Child Node", String.Empty, True)
    End Sub

    'EditNodeMenuItem
    Private Sub EditNodeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateNode(Navigator1.SelectedNode, True)
    End Sub

    'DeleteNodeMenuItem
    Private Sub DeleteNodeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RemoveNode(Navigator1.SelectedNode)
    End Sub

    'ExportNodeContent
    Private Sub ExportNodeContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExportNodeContent(Navigator1.SelectedNode)
    End Sub

    'PrintNodeContent
    Private Sub PrintNodeContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Printing starts only when the user confirms PrintDialog1, so cancelling prints
            ' nothing.
            PrintNode1.Print()
        End If
    End Sub
#End Region

#Region "GroupMenu"
    'GroupMenu

    'MoveGroupTopMenuItem
    Private Sub MoveGroupTopMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The group menu commands use _clickedGroup, while the ribbon's remove button uses
        ' Navigator1.SelectedGroup, so the two can act on different sections.
        _clickedGroup.MoveTop()
    End Sub

    'MoveGroupUpMenuItem
    Private Sub MoveGroupUpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _clickedGroup.MoveUp()
    End Sub

    'MoveGroupDownMenuItem
    Private Sub MoveGroupDownMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _clickedGroup.MoveDown()
    End Sub

    'MoveGroupBottomMenuItem
    Private Sub MoveGroupBottomMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _clickedGroup.MoveBottom()
    End Sub

    'AddGroupMenuItem
    Private Sub AddGroupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveNode(Navigator1.SelectedNode)
        ContentBox.Clear()
        ' This follows the same order as adding a node: save the current node, clear the box, then
        ' add the section.
        AddGroup("New Section")
    End Sub

    'EditGroupMenuItem
    Private Sub EditGroupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UpdateGroup(_clickedGroup)
    End Sub

    'DeleteGroupMenuItem
    Private Sub DeleteGroupMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RemoveGroup(_clickedGroup)
    End Sub

    'DeleteAllGroupsMenuItem
    Private Sub DeleteAllGroupsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RemoveAllGroups()
    End Sub

    'ExportGroupContent
    Private Sub ExportGroupContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveGroupContentAsRtf(_clickedGroup)
    End Sub

    'PrintGroupContent
    Private Sub PrintGroupContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintGroup1.Print()
        End If
    End Sub
#End Region

#Region "ContentsBoxMenu"
    'ContentBoxMenu

#End Region

#Region "Navigator Methods"
#End Region

#Region "ContentBox Methods"
#End Region

    Private Sub ContentBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentBox.Enter
        Try
            ' Entering the editor refreshes the paste state; Throw with no argument rethrows the
            ' original exception with its stack, so the Try block does not change the outcome.
            ResetPaste()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Starts an OLE drag of the selected RTF once the mouse moves while _mouseDown is set. The
    ''' DataObject carries the selection in RTF format, and any effect is allowed so other
    ''' applications may copy or move it.
    ''' </summary>
    Private Sub ContentBox_MouseMove(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs) Handles ContentBox.MouseMove
        'Have to wait for the mouse to move before displaying a drag icon; otherwise simple clicking on selected
        'text would create a drag icon.
        If _mouseDown Then
            If ContentBox.SelectedRtf.Length > 0 Then
                'Create a DataObject here and set the value of the selected RTF to it.
                Dim dtObj As New DataObject
                dtObj.SetData(DataFormats.Rtf, ContentBox.SelectedRtf)
                'Use the DataObject to integrate with other apps, allowing copy/paste between apps depending upon the allowed effects.
                'All can be replaced with Copy to disable drag/drop within the application.
                ' Cleared before the drag, as moves still arrive while it runs, so a single press
                ' starts at most one drag.
                _mouseDown = False
                ' Only a move out of the box takes the text away, and only while the selection still
                ' holds it: a drop on the navigator has cut it already.
                If ContentBox.DoDragDrop(dtObj, DragDropEffects.All) = DragDropEffects.Move AndAlso _
                 Not ContentBox.ClientRectangle.Contains(ContentBox.PointToClient(MousePosition)) AndAlso _
                 CStr(dtObj.GetData(DataFormats.Rtf)) = ContentBox.SelectedRtf Then
                    ContentBox.Cut()
                End If

            End If
            ' Also clears the flag when the selection is empty, so a press that selected nothing
            ' cannot start a drag on a later move.
            _mouseDown = False
        End If
    End Sub
    Private Sub ContentBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If _mouseDown Then
                If ContentBox.SelectedRtf > 0 Then
                    ContentBox.Cut()
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Accepts a drag carrying text or RTF. Bit 32 of KeyState is the Alt key, so with KeyState 33
    ''' (left button plus Alt) the test gives 32 and the drop copies, provided the source allows
    ''' Copy. Any other accepted drag is shown as a move, and other formats get None.
    ''' </summary>
    Private Sub ContentBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ContentBox.DragEnter
        'this specifies what kind of data we can accept and allow for drag & drop
        If e.Data.GetDataPresent(DataFormats.Text) Or e.Data.GetDataPresent(DataFormats.Rtf) Then
            'This allows for copy/move depending on allowed effect within application.  I can change Move to Copy to disable d/d.
            If (e.KeyState And 32) = 32 And (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy Then
                e.Effect = DragDropEffects.Copy
            Else : e.Effect = DragDropEffects.Move
            End If
        Else : e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ContentBox_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentBox.CursorChanged

    End Sub

    Private Sub ContentBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ContentBox.MouseDown

    End Sub


    Private Sub ContentBox_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentBox.SelectionChanged
        ' Keeps the ribbon's formatting buttons in step with the formatting at the new caret or
        ' selection.
        SetButtonStateFromSelection()
    End Sub

    ''' <summary>
    ''' Runs on every change to the text and is also called directly after a font change. It marks
    ''' both the content and the node as changed, refreshes the undo/redo and paste state, and
    ''' rewrites the word count, for example as "12 words".
    ''' </summary>
    Private Sub ContentBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentBox.TextChanged
        _contentChanged = True
        _nodeChanged = True
        SetChanged(True)
        ResetUndoRedo()
        ResetPaste()
        WordCountRibbonTextBox.Text = GetWordCount().ToString & " words"
    End Sub

#Region "Context Menu Methods"
    Private Sub AddNodeContentMenuItem_Click(ByVal sender As System.Object, _
                                             ByVal e As System.EventArgs)
        ' Unlike the other add commands this one does not clear ContentBox: the new node is seeded
        ' with the selected RTF, or with the whole box's RTF when nothing is selected.
        SaveNode(Navigator1.SelectedNode)
        If ContentBox.SelectionLength > 0 Then
            AddNode("New Node", ContentBox.SelectedRtf, False)
        Else
            AddNode("New Node", ContentBox.Rtf, False)
        End If
    End Sub

    Private Sub ExportContentMenuItem_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs)
        ' Both the export and import commands do nothing while _selectedNode is Nothing. Import
        ' does not receive the node.
        If Not _selectedNode Is Nothing Then
            ExportNodeContent(_selectedNode)
        End If
    End Sub

    Private Sub ImportContentMenuItem_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs)
        If Not _selectedNode Is Nothing Then
            ImportContent()
        End If
    End Sub
#End Region

    Private Sub Ribbon1_RibbonApplicationMenuItemClick(ByVal sender As Object, ByVal e As RibbonMenuItemEventArgs) Handles Ribbon1.RibbonApplicationMenuItemClick
        ' The clicked item is matched by reference with Is, so each branch handles exactly one
        ' menu item and an unmatched item does nothing.
        If e.MenuItem Is NewFileMenuItem Then
            LoadDocumentData(FileAction.[New], "")
            UpdateDocumentInfo(FileAction.Update)
            UpdateGroup(Navigator1.SelectedGroup)
            ' Assumes the freshly loaded document has a selected group with at least one node,
            ' because it reads Nodes(0) directly.
            UpdateNode(Navigator1.SelectedGroup.Nodes(0), True)
        ElseIf e.MenuItem Is NewFileFromTemplateMenuItem Then
            ' A template load refreshes the document info but, unlike New, does not refresh the
            ' group or the first node.
            LoadDocumentData(FileAction.Template, "")
            UpdateDocumentInfo(FileAction.Update)
        ElseIf e.MenuItem Is OpenFileParentMenuItem Then
            LoadDocumentData(FileAction.Open, "")
        ElseIf e.MenuItem Is OpenFileMenuItem Then
            LoadDocumentData(FileAction.Open, "")
        ElseIf e.MenuItem Is OpenRichTextFileMenuItem Then
            ' The RTF and text open items both go through ImportContent, which receives no hint of
            ' the chosen format.
            ImportContent()
        ElseIf e.MenuItem Is OpenTextFileMenuItem Then
            ImportContent()
        ElseIf e.MenuItem Is SaveFileMenuItem Then
            SaveDocumentData(FileAction.Save)
        ElseIf e.MenuItem Is SaveFileAsMenuItem Then
            SaveDocumentData(FileAction.SaveAs)
        ElseIf e.MenuItem Is SaveAsWriterPadTemplateMenuItem Then
            SaveTemplateData(FileAction.SaveAs)
        ElseIf e.MenuItem Is SaveAsRichTextFileMenuItem Then
            SaveDocumentAsRtf()
        ElseIf e.MenuItem Is SaveAsTextFileMenuItem Then
            SaveDocumentAsText()
        ElseIf e.MenuItem Is PrintParentMenuItem Then
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If
        ElseIf e.MenuItem Is PageSetupMenuItem Then
            PageSetupDialog1.ShowDialog()
        ElseIf e.MenuItem Is PrintPreviewMenuItem Then
            PrintPreviewDialog1.ShowDialog()
        ElseIf e.MenuItem Is PrintMenuItem Then
            ' This item behaves the same as PrintParentMenuItem: it prints PrintDocument1 only
            ' after the user confirms PrintDialog1.
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If
        ElseIf e.MenuItem Is CloseFileMenuItem Then
            CloseDocumentData()
        End If
    End Sub

    Private Sub Ribbon1_RibbonApplicationMenuOptionsButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ribbon1.RibbonApplicationMenuOptionsButtonClick
        ShowOptionsDialog()
    End Sub

    Private Sub Ribbon1_RibbonApplicationMenuExitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ribbon1.RibbonApplicationMenuExitButtonClick
        Application.Exit()
    End Sub

    Private Sub Ribbon1_RibbonApplicationMenuRecentFileClick(ByVal sender As Object, ByVal e As RibbonRecentFileClickEventArgs) Handles Ribbon1.RibbonApplicationMenuRecentFileClick
        ' Starts as empty so that the Catch block always has a value to pass to Remove, even if
        ' the failure happened before the list lookup.
        Dim fileName As String = String.Empty
        Try
            If _mruManager.MruList.Count < e.Index - 1 Then
                Exit Sub
            End If
            ' e.Index refers to the same position in MruList that ReloadMru filled into
            ' RecentFiles, since both follow MruList order.
            fileName = _mruManager.MruList(e.Index)
            LoadDocumentData(FileAction.Open, fileName)
        Catch ex As Exception
            ' A file that fails to load is removed from the list, the list is saved, and the
            ' ribbon is rebuilt before the exception is rethrown.
            _mruManager.Remove(fileName)
            _mruManager.Save()
            ReloadMru()
            Throw
        End Try
        ' Reached when the load succeeded; the failure path rebuilds the list before it rethrows.
        ReloadMru()
    End Sub

    Private Sub Ribbon1_RibbonQuickAccessBarItemClick(ByVal sender As Object, ByVal e As RibbonQuickAccessBarButtonEventArgs) Handles Ribbon1.RibbonQuickAccessBarItemClick
        ' Only the Save button is handled here, and clicks on other quick access buttons are
        ' ignored.
        If e.Button Is SaveQuickButton Then
            SaveDocumentData(FileAction.Save)
        End If
    End Sub

    Private Sub Ribbon1_HelpButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ribbon1.HelpButtonClick
        Help.ShowHelp(Me, "WriterPadFree.chm")
    End Sub

    Private Sub CutRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CutRibbonButtonGroupItem.Click
        Try
            ContentBox.Cut()
            ' Scrolls so the caret stays visible after text is removed from a long document.
            ContentBox.ScrollToCaret()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CopyRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyRibbonButtonGroupItem.Click
        Try
            ContentBox.Copy()
            ' Refreshes the paste state right after the copy, because the clipboard has just
            ' changed.
            ResetPaste()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub DeleteRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteRibbonButtonGroupItem.Click
        ' With no selection, one character at the caret is selected, so the button deletes forward
        ' like the Delete key: a caret at position 5 removes character 5.
        If ContentBox.SelectionLength = 0 Then
            ContentBox.Select(ContentBox.SelectionStart, 1)
        End If
        ContentBox.SelectedText = ""
        ContentBox.ScrollToCaret()
    End Sub

    Private Sub PasteRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteRibbonButton.Click
        Try
            ' Pastes only when the clipboard offers RTF or plain text, so other clipboard formats
            ' leave the box untouched.
            If Clipboard.GetDataObject().GetDataPresent(DataFormats.Rtf) Or Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
                ' When text is selected and the user answers No, the selection start moves past
                ' the selected text so that the paste does not start over it.
                If ContentBox.SelectionLength > 0 AndAlso MessageBox.Show("Do you want to paste over the current selection?", "Paste Over?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                    ContentBox.SelectionStart = ContentBox.SelectionStart + ContentBox.SelectionLength
                End If
                ContentBox.Paste()
                ContentBox.ScrollToCaret()
                ' The changed flags are set here directly as well as by any TextChanged event that
                ' the paste raises.
                _contentChanged = True
                _nodeChanged = True
                SetChanged(True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub FontRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontRibbonButton.Click
        ' The dialog opens with the font of the current selection.
        FontDialog1.Font = ContentBox.SelectionFont
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ContentBox.SelectionFont = FontDialog1.Font
            ' Setting SelectionFont raises no TextChanged under Mono, so the change is reported here.
            ContentBox_TextChanged(ContentBox, EventArgs.Empty)
        End If
    End Sub

    Private Sub BoldRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoldRibbonButtonGroupItem.Click
        ' Each style button passes a single FontStyle flag to ChangeStyle.
        ContentBox.ChangeStyle(FontStyle.Bold)
    End Sub

    Private Sub ItalicRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItalicRibbonButtonGroupItem.Click
        ContentBox.ChangeStyle(FontStyle.Italic)
    End Sub

    Private Sub UnderlineRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnderlineRibbonButtonGroupItem.Click
        ContentBox.ChangeStyle(FontStyle.Underline)
    End Sub

    Private Sub CaseRibbonDropDownButton_MenuItemClick(ByVal sender As Object, ByVal e As RibbonMenuItemEventArgs) Handles CaseRibbonDropDownButton.MenuItemClick
        If e.MenuItem Is UppercaseRibbonMenuTopLevelItem Then
            ' Uppercase and lowercase replace the selection with the converted copy, so an empty
            ' selection stays empty.
            ContentBox.SelectedText = ContentBox.SelectedText.ToUpper()
        ElseIf e.MenuItem Is LowercaseRibbonMenuTopLevelItem Then
            ContentBox.SelectedText = ContentBox.SelectedText.ToLower()
        ElseIf e.MenuItem Is SentenceCaseRibbonMenuTopLevelItem Then
            ' Sentence case lowers the whole selection and then capitalizes only its first
            ' character, so "hELLO World" becomes "Hello world". The length check skips an empty
            ' selection.
            Dim lowered As String = ContentBox.SelectedText.ToLower()
            If lowered.Length > 0 Then
                ContentBox.SelectedText = lowered.Substring(0, 1).ToUpper() & lowered.Substring(1)
            End If
        ElseIf e.MenuItem Is TitleCaseRibbonMenuTopLevelItem Then
            Dim minorWords As String = ""
            Dim lowered As String = ContentBox.SelectedText.ToLower()
            Dim words() As String
            Dim index As Integer
            ' Splitting on single spaces turns a double space into an empty word. Length > 0 skips
            ' that word, and Join puts the original spacing back.
            words = lowered.Split(" "c)
            For index = 0 To words.GetUpperBound(0)
                ' The first and last words are always capitalized, and the others are capitalized
                ' unless minorWords contains them. Contains searches minorWords as one string, so
                ' a word matches when it appears anywhere inside it.
                If words(index).Length > 0 AndAlso (index = 0 Or Not minorWords.Contains(words(index)) Or index = words.GetUpperBound(0)) Then
                    words(index) = words(index).Substring(0, 1).ToUpper() & words(index).Substring(1)
                End If
            Next
            ContentBox.SelectedText = Join(words, " ")
        End If
    End Sub

    Private Sub IndentRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IndentRibbonButtonGroupItem.Click
        ' The indent step is _textIndent, and outdent subtracts the same amount, so indenting and
        ' then outdenting returns to the starting value.
        ContentBox.SelectionIndent += _textIndent
    End Sub

    Private Sub OutdentRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OutdentRibbonButtonGroupItem.Click
        ContentBox.SelectionIndent -= _textIndent
    End Sub

    Private Sub IndentsRibbonDropDownButton_MenuItemClick(ByVal sender As Object, ByVal e As RibbonMenuItemEventArgs) Handles IndentsRibbonDropDownButton.MenuItemClick
        If e.MenuItem Is IndentLeftRibbonMenuTopLevelItem Then
            ContentBox.SelectionIndent += _textIndent
        ElseIf e.MenuItem Is IndentRightRibbonMenuTopLevelItem Then
            ContentBox.SelectionRightIndent += _textIndent
        ElseIf e.MenuItem Is IndentBothRibbonMenuTopLevelItem Then
            ContentBox.SelectionIndent += _textIndent
            ContentBox.SelectionRightIndent += _textIndent
        ElseIf e.MenuItem Is HangingIndentRibbonMenuTopLevelItem Then
            ' Hanging indent sets only the offset for the paragraph's later lines, pushing them
            ' _textIndent further right than the first line.
            ContentBox.SelectionHangingIndent = _textIndent
        ElseIf e.MenuItem Is IndentFirstLineRibbonMenuTopLevelItem Then
            ' For a first line indent the left indent and a negative hanging offset cancel for
            ' later lines: with _textIndent 20, the first line starts at 20 and the following
            ' lines start at 0.
            ContentBox.SelectionIndent = _textIndent
            ContentBox.SelectionHangingIndent = -_textIndent
        ElseIf e.MenuItem Is ClearIndentsRibbonMenuTopLevelItem Then
            ' Clear resets all three indent properties of the selected paragraphs to zero.
            ContentBox.SelectionHangingIndent = 0
            ContentBox.SelectionIndent = 0
            ContentBox.SelectionRightIndent = 0
        End If
    End Sub

    Private Sub BulletsRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BulletsRibbonButtonGroupItem.Click
        ToggleBullets()
    End Sub

    Private Sub LeftRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftRibbonButtonGroupItem.Click
        ContentBox.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub CenterRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenterRibbonButtonGroupItem.Click
        ContentBox.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub RightRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RightRibbonButtonGroupItem.Click
        ContentBox.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub FixSpacesRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FixSpacesRibbonButtonGroupItem.Click
        ' A single Replace pass halves each run of spaces rather than collapsing it: four spaces
        ' become two, and three become two.
        ContentBox.SelectedText = ContentBox.SelectedText.Replace("  ", " ")
    End Sub

    Private Sub UndoRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoRibbonButton.Click
        Try
            ' Undo is guarded by CanUndo, so clicking it with an empty undo history does nothing.
            If ContentBox.CanUndo Then
                ContentBox.Undo()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub RedoRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RedoRibbonButton.Click
        Try
            ContentBox.Redo()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub SelectAllRibbonButtonGroupItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllRibbonButtonGroupItem.Click
        ContentBox.SelectAll()
    End Sub

    Private Sub AddGroupRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddGroupRibbonButton.Click
        ' Same sequence as the group context menu's add command: save, clear, then add "New
        ' Section".
        SaveNode(Navigator1.SelectedNode)
        ContentBox.Clear()
        AddGroup("New Section")
    End Sub

    Private Sub RemoveGroupRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveGroupRibbonButton.Click
        ' The ribbon removes Navigator1.SelectedGroup, while the context menu removes
        ' _clickedGroup.
        RemoveGroup(Navigator1.SelectedGroup)
    End Sub

    Private Sub AddNodeRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddNodeRibbonButton.Click
        ' Same sequence as the node context menu's add command.
        SaveNode(Navigator1.SelectedNode)
        ContentBox.Clear()
        AddNode("New Node", String.Empty, False)
    End Sub

    Private Sub RemoveNodeRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveNodeRibbonButton.Click
        RemoveNode(Navigator1.SelectedNode)
    End Sub

    Private Sub DocumentInfoRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentInfoRibbonButton.Click
        UpdateDocumentInfo(FileAction.Update)
    End Sub

    Private Sub OptionsRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsRibbonButton.Click
        ShowOptionsDialog()
    End Sub

    Private Sub HelpContentsRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpContentsRibbonButton.Click
        Help.ShowHelp(Me, "WriterPadFree.chm")
    End Sub

    Private Sub HelpIndexRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpIndexRibbonButton.Click
        Help.ShowHelpIndex(Me, "WriterPadFree.chm")
    End Sub

    Private Sub HelpSearchRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpSearchRibbonButton.Click
        Help.ShowHelp(Me, "WriterPadFree.chm", HelpNavigator.Find)
    End Sub

    Private Sub AboutRibbonButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutRibbonButton.Click
        Dim about As New AboutBox1
        ' A form shown with ShowDialog is not disposed when it closes, so the About box is
        ' disposed explicitly afterwards.
        about.ShowDialog()
        about.Dispose()
    End Sub

    ''' <summary>
    ''' STAThread is needed for the clipboard and OLE drag and drop calls made by the editor
    ''' handlers.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New RibbonForm)
    End Sub

    Private Sub OnApplicationExit(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub ReloadMru()
        ' Rebuilds the ribbon's recent files from scratch, in MruList order, so that a click's
        ' index matches the list. Each name is shortened by MruManager.GetDisplayName with 50 as
        ' its limit.
        Ribbon1.ApplicationButton.RecentFiles.Clear()

        For Each fileName As String In _mruManager.MruList
            Ribbon1.ApplicationButton.RecentFiles.Add(MruManager.GetDisplayName(fileName, 50))
        Next
    End Sub

    Public Shared Sub ConfigureLicensing()
        ' Sets the runtime license for both component libraries. The constructor calls this before
        ' InitializeComponent, so the license is in place before any ribbon or navigator control
        ' is created.
        PureComponents.ActionSet.Licensing.RunTimeLicenseKey = "YOUR-ACTIONSET-RUNTIME-LICENSE-KEY"
        PureComponents.Navigator.Licensing.RunTimeLicenseKey = "YOUR-NAVIGATOR-RUNTIME-LICENSE-KEY"
    End Sub

    Public Sub New()
        ConfigureLicensing()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        ConfigureForm()
        AddHandler System.Windows.Forms.Application.ApplicationExit, AddressOf OnApplicationExit

        ' The MRU manager is created before the document is configured, because the open handlers
        ' read _mruManager.
        _mruManager = New MruManager
        _mruManager.Initialize("WriterPad")

        SetDefaultUnitFont()

        ' The content box and navigator are set up after ConfigureForm and before
        ' ConfigureDocument, so the first document loads into controls that are already placed in
        ' the split panels.
        ConfigureContentBoxMenu()
        ConfigureContentBox()
        ConfigureNodeMenu()
        ConfigureGroupMenu()
        ConfigureNavigatorMenu()
        ConfigureNavigator()
        ConfigureDocument()

    End Sub

    Private Sub ConfigureForm()
        Try
            ' Restores the window position from the "MainFormLocation" application setting and, in
            ' the same step, disables SplitContainer1.
            Location = My.Settings.Item("MainFormLocation")
            SplitContainer1.Enabled = False
            RibbonButtonGroup2.LayoutType = RibbonLayoutType.OneRow


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ConfigureDocument()
        Try

            ' Startup begins with a new empty document through the same call the New menu item
            ' uses.
            LoadDocumentData(FileAction.[New], "")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ConfigureContentBox()

        ContentBox.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' Sized 2 pixels smaller than the panel in each direction and anchored on all four sides,
        ' so that margin is kept on resize: a 400x300 panel gives a 398x298 box.
        ContentBox.Size = New Size(SplitContainer1.Panel2.Size.Width - 2, SplitContainer1.Panel2.Size.Height - 2)
        ContentBox.ContextMenu = ContentBoxMenu
        ContentBox.AcceptsTab = True
        ContentBox.AllowDrop = True
        ContentBox.AutoWordSelection = True
        ' Built-in drag and drop is turned on in addition to the manual drag started in
        ' ContentBox_MouseMove.
        ContentBox.EnableAutoDragDrop = True
        SplitContainer1.Panel2.Controls.Add(ContentBox)

    End Sub

    Private Sub ConfigureNavigator()

        Navigator1.Theme = _navTheme
        Navigator1.Style.TrackNodeHover = True
        Navigator1.AllowDrop = True
        Navigator1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' Leaves 30 pixels below the navigator: a panel 500 pixels high gives a navigator 470
        ' pixels high.
        Navigator1.Size = New Size(SplitContainer1.Panel1.Size.Width - 2, SplitContainer1.Panel1.Size.Height - 30)
        Navigator1.ContextMenu = NavigatorMenu
        Navigator1.TabIndex = 0

        ' The default navigator style is applied before the control is added to the panel.
        ApplyNavigatorStyle(NavStyle.Default)
        SplitContainer1.Panel1.Controls.Add(Navigator1)
    End Sub
End Class
