Imports System.Reflection
Imports PureComponents.Navigator

''' <summary>
''' Drives the page navigator: section and page commands from context menus, page switching, drops,
''' and new pages from the editor's selection, checking outlines read back from the saved file.
''' </summary>
Public Class NavigatorTests
    ' Calls a form handler that the navigator raises for mouse and drop events.
    Private Shared Sub Raise(ByVal form As TestForm, ByVal handler As String, ByVal ParamArray args() As Object)
        ' Handlers are looked up by name among the form's non-public instance methods, so a wrong
        ' name gives Nothing and the call fails; args must follow the handler's own parameter
        ' order.
        GetType(RibbonForm).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Sub

    ' Clicks a context menu's entry; answers go to the questions it asks.
    Private Shared Sub Click(ByVal form As TestForm, ByVal menu As ContextMenu, ByVal text As String, ByVal ParamArray answers() As Object)
        ' Answers go in before the click because the entry asks its questions while it runs.
        For Each answer As Object In answers
            form.Answers.Enqueue(answer)
        Next
        For Each item As MenuItem In menu.MenuItems
            ' Every entry with this caption is clicked; if none matches, nothing happens and no
            ' error is raised.
            If item.Text = text Then item.PerformClick()
        Next
    End Sub

    ' A right click on the section's header, then an entry of its menu.
    Private Shared Sub GroupMenu(ByVal form As TestForm, ByVal oGroup As Group, ByVal text As String, ByVal ParamArray answers() As Object)
        ' The right-button press on the header is raised before the menu is used, as it comes
        ' first in a real right click.
        Raise(form, "Navigator1_GroupMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0), oGroup)
        Click(form, oGroup.ContextMenu, text, answers)
    End Sub

    Private Shared Sub NodeMenu(ByVal form As TestForm, ByVal oNode As Node, ByVal text As String, ByVal ParamArray answers() As Object)
        ' The page is selected first, so it is the navigator's selected page while the entry runs.
        oNode.Select()
        Click(form, oNode.ContextMenu, text, answers)
    End Sub

    ' A drop on a page, a section or (Nothing) the navigator's free space, with the effect chosen while dragging.
    Private Shared Sub Drop(ByVal form As TestForm, ByVal target As Object, ByVal data As Object, ByVal keyState As Integer, ByVal effect As DragDropEffects)
        Dim dataObject As DataObject = TryCast(data, DataObject)
        ' A dragged page travels in a DataObject under the navigator's node format name; a
        ' DataObject passed in is used as it is; anything else is taken as text and turned into
        ' RTF.
        If TypeOf data Is Node Then
            dataObject = New DataObject("PureComponents.Navigator.Node", data)
        ElseIf dataObject Is Nothing Then
            Using box As New RichTextBox With {.Text = CStr(data)}
                dataObject = New DataObject(DataFormats.Rtf, box.Rtf)
            End Using
        End If
        ' All effects are allowed, and effect is the one the drop chose; keyState is passed
        ' through unchanged.
        Dim e As New DragEventArgs(dataObject, keyState, 0, 0, DragDropEffects.All, effect)
        If TypeOf target Is Node Then Raise(form, "Navigator1_NodeDragDrop", e, target)
        If TypeOf target Is Group Then Raise(form, "Navigator1_GroupDragDrop", e, target)
        ' The navigator-wide handler runs for every drop, after any page or section handler; when
        ' the target is Nothing, it is the only one.
        Raise(form, "Navigator1_DragDrop", form.Navigator1, e)
    End Sub

    ' Starts a drag of the editor's selection as the program does after a press that set the mouse
    ' flag, and cancels it with Escape, which xdotool sends until the drag has ended.
    Private Shared Sub CancelledDrag(ByVal form As TestForm)
        ' Shared with the input thread, which stops sending Escape once this turns False.
        Dim dragging As Boolean = True
        Dim input As New Threading.Thread(Sub()
                                              Do While dragging
                                                  Diagnostics.Process.Start("xdotool", "key Escape").WaitForExit()
                                                  Threading.Thread.Sleep(200)
                                              Loop
                                          End Sub)
        ' A left press on the selected page comes first, as in the program's own sequence.
        Raise(form, "Navigator1_NodeMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0), form.Navigator1.SelectedNode)
        ' The sender starts before the move, because the drag begun by the move does not return
        ' until Escape ends it.
        input.Start()
        Raise(form, "ContentBox_MouseMove", form.ContentBox, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
        ' The drag is over; the loop stops after its current pass and the thread is joined.
        dragging = False
        input.Join()
    End Sub

    ' Saves the document (naming its file the first time) and reads it back.
    Private Shared Function Saved(ByVal form As TestForm, Optional ByVal first As Boolean = True) As DocumentData
        ' Only the first save of a document asks for a file; later calls pass False so that no
        ' unused answer is left in the queue.
        If first Then form.Answers.Enqueue(TempFile("doc.wxd"))
        form.SaveFileMenuItem.PerformClick()
        ' The file is always read from doc.wxd, the name given on the first save.
        Return New DocumentData(TempFile("doc.wxd"))
    End Function

    ' Mono's RichTextBox adds a line end each time it reads RTF back, so the ends are trimmed.
    Private Shared Function Shown(ByVal form As TestForm) As String
        Return form.ContentBox.Text.Trim()
    End Function

    <Fact>
    Public Sub SectionsAreAddedRenamedDeletedAndMovedAndStored()
        Using form As TestForm = Started()
            Dim nav As Navigator = form.Navigator1
            ' The start-up section, which holds the start-up page, is renamed A.
            GroupMenu(form, nav.Groups(0), "Edit", "A")
            form.AddGroupRibbonButton.PerformClick()
            ' Each new section is selected, so the next Edit renames it.
            GroupMenu(form, nav.SelectedGroup, "Edit", "B")
            GroupMenu(form, nav.SelectedGroup, "New Section")
            GroupMenu(form, nav.SelectedGroup, "Edit", "C")
            GroupMenu(form, nav.SelectedGroup, "New Section")
            GroupMenu(form, nav.SelectedGroup, "Edit", "D")
            ' A section added and removed at once leaves no trace.
            form.AddGroupRibbonButton.PerformClick()
            form.RemoveGroupRibbonButton.PerformClick()
            ' The sections are A, B, C, D, and deleting index 1 leaves A, C, D. Then D to the top
            ' gives D, A, C; D down gives A, D, C; A to the bottom gives D, C, A; A up gives D, A,
            ' C.
            GroupMenu(form, nav.Groups(1), "Delete")
            GroupMenu(form, nav.Groups(2), "Move Top")
            GroupMenu(form, nav.Groups(0), "Move Down")
            GroupMenu(form, nav.Groups(0), "Move Bottom")
            GroupMenu(form, nav.Groups(2), "Move Up")
            ' Only A has a page: the start-up "New Node".
            Assert.Equal("D: A:New Node C:", Outline(Saved(form)))
            ' Delete All removes every section, and the file saved afterwards holds none.
            GroupMenu(form, nav.Groups(0), "Delete All")
            Assert.Equal("", Outline(Saved(form, False)))
        End Using
    End Sub

    <Fact>
    Public Sub PagesAreAddedRenamedDeletedAndMovedAndStored()
        Using form As TestForm = Started()
            Dim nav As Navigator = form.Navigator1
            Dim g As Group = nav.SelectedGroup
            ' The start-up page becomes A; New Page and AddNode add B and C, each renamed while
            ' selected.
            NodeMenu(form, g.Nodes(0), "Edit", "A")
            NodeMenu(form, g.Nodes(0), "New Page")
            NodeMenu(form, nav.SelectedNode, "Edit", "B")
            form.AddNodeRibbonButton.PerformClick()
            NodeMenu(form, nav.SelectedNode, "Edit", "C")
            form.AddNodeRibbonButton.PerformClick()
            ' The page added last is removed straight away.
            form.RemoveNodeRibbonButton.PerformClick()
            ' X is made a child of C, the third page.
            NodeMenu(form, g.Nodes(2), "New Child Page")
            NodeMenu(form, nav.SelectedNode, "Edit", "X")
            Dim c As Node = g.Nodes(2)
            ' From A, B, C: Move Top gives C, A, B; Move Down gives A, C, B; Move Bottom gives A,
            ' B, C; Move Up gives A, C, B.
            NodeMenu(form, c, "Move Top")
            NodeMenu(form, c, "Move Down")
            NodeMenu(form, c, "Move Bottom")
            NodeMenu(form, c, "Move Up")
            ' B, now third, moves right into C as its last child, after X.
            NodeMenu(form, g.Nodes(2), "Move Right")
            ' X moves left out of C and lands after it at the top level, giving A, C(B), X.
            NodeMenu(form, c.Nodes(0), "Move Left")
            Assert.Equal("New Section:A,C(B),X", Outline(Saved(form)))
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAPageStoresTheOneLeftAndShowsItsOwn()
        Using form As TestForm = Started()
            Dim g As Group = form.Navigator1.SelectedGroup
            form.ContentBox.SelectedText = "alpha"
            form.AddNodeRibbonButton.PerformClick()
            ' The new page is selected, so "beta" goes into it.
            form.ContentBox.SelectedText = "beta"
            ' Leaving beta's page stores it; alpha's page shows its own text again.
            g.Nodes(0).Select()
            Assert.Equal("alpha", Shown(form))
            g.Nodes(1).Select()
            Assert.Equal("beta", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub DropsMakePagesAndMoveOrCopyThem()
        Using form As TestForm = Started()
            Dim nav As Navigator = form.Navigator1
            Dim first As Group = nav.SelectedGroup
            NodeMenu(form, first.Nodes(0), "Edit", "A")
            ' Text dropped on free space becomes a new page in the first section, later renamed T,
            ' and it is shown.
            Drop(form, Nothing, "dropped", 1, DragDropEffects.Move)
            Assert.Equal("dropped", Shown(form))
            NodeMenu(form, first.Nodes(1), "Edit", "T")
            Dim t As Node = first.Nodes(1)
            ' With key state 2 instead of 1, the drop makes a page in a new, second section.
            Drop(form, Nothing, "right", 2, DragDropEffects.Move)
            Dim second As Group = nav.Groups(1)
            Assert.Equal("right", Shown(form))
            NodeMenu(form, second.Nodes(0), "Edit", "R")
            ' Text dropped on a section makes a new page in that section.
            Drop(form, first, "on section", 1, DragDropEffects.Move)
            Assert.Equal("on section", Shown(form))
            ' Text dropped on page R makes a child page of R.
            Drop(form, second.Nodes(0), "on page", 1, DragDropEffects.Move)
            Assert.Equal("on page", Shown(form))
            ' T, a page, dropped on the second section moves there.
            Drop(form, second, t, 1, DragDropEffects.Move)
            ' A, dropped on R, moves under R after R's child.
            Drop(form, second.Nodes(0), first.Nodes(0), 1, DragDropEffects.Move)
            Dim a As Node = second.Nodes(0).Nodes(1)
            ' With key state 9 and the Copy effect, T is copied under A, and the editor then shows
            ' "dropped".
            Drop(form, a, t, 9, DragDropEffects.Copy)
            Assert.Equal("dropped", Shown(form))
            ' The copy has an id of its own, and the file holds T's text under that id.
            Dim copyId As Integer = CInt(a.Nodes(0).Tag)
            Dim doc As DocumentData = Saved(form)
            ' The first section keeps only the page dropped on it; the second holds R, with its
            ' child and with A and the copy of T, then T.
            Assert.Equal("New Section:New Node New Section:R(New Child Node,A(T)),T", Outline(doc))
            Assert.Contains("dropped", New NodeData(doc, copyId).Content)
            t.Select()
            ' The original T keeps its text after being copied.
            Assert.Equal("dropped", Shown(form))
            ' A drag of the editor's text that is cancelled leaves the text where it was.
            form.ContentBox.Select(0, 4)
            CancelledDrag(form)
            Assert.Equal("dropped", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub NewPageFromTheSelectionOrTheWholeText()
        Using form As TestForm = Started()
            Dim g As Group = form.Navigator1.SelectedGroup
            form.ContentBox.SelectedText = "hello world"
            ' This selects "world" in "hello world".
            form.ContentBox.Select(form.ContentBox.Text.IndexOf("world"), 5)
            Click(form, form.ContentBox.ContextMenu, "New Page from Selection")
            ' The new page comes second and is selected; it holds only the selected text.
            Assert.Same(g.Nodes(1), form.Navigator1.SelectedNode)
            Assert.Equal("world", Shown(form))
            g.Nodes(0).Select()
            form.ContentBox.Select(0, 0)
            ' With nothing selected, the whole text is used.
            Click(form, form.ContentBox.ContextMenu, "New Page from Selection")
            ' The second new page is placed third, after the page made before it, not next to its
            ' source.
            Assert.Same(g.Nodes(2), form.Navigator1.SelectedNode)
            Dim shownIn As New List(Of String)
            For Each oNode As Node In g.Nodes
                oNode.Select()
                shownIn.Add(Shown(form))
            Next
            ' The source page keeps its text: making a page from a selection does not cut it.
            Assert.Equal({"hello world", "world", "hello world"}, shownIn)
        End Using
    End Sub

    <Fact>
    Public Sub Faults_MovedPagesKeepTheirPlaceAndDeletedSectionsTheirPages()
        Using form As TestForm = Started()
            Dim nav As Navigator = form.Navigator1
            NodeMenu(form, nav.Groups(0).Nodes(0), "Edit", "A")
            ' A gets child C, and C then gets child L.
            NodeMenu(form, nav.SelectedNode, "New Child Page")
            NodeMenu(form, nav.SelectedNode, "Edit", "C")
            NodeMenu(form, nav.SelectedNode, "New Child Page")
            NodeMenu(form, nav.SelectedNode, "Edit", "L")
            form.AddGroupRibbonButton.PerformClick()
            ' A page with its children dropped on another section; a grandchild moved left to the top.
            Drop(form, nav.Groups(1), nav.Groups(0).Nodes(0), 1, DragDropEffects.Move)
            ' L moves left to become C's sibling under A, then left again to the top level after
            ' A.
            NodeMenu(form, nav.Groups(1).Nodes(0).Nodes(0).Nodes(0), "Move Left")
            NodeMenu(form, nav.SelectedNode, "Move Left")
            Dim moved As Integer = CInt(nav.SelectedNode.Tag)
            Dim doc As DocumentData = Saved(form)
            ' ParentId -1 marks a top-level page in the file.
            Assert.Equal(-1, New NodeData(doc, moved).ParentId)
            Assert.Equal("New Section: New Section:A(C),L", Outline(doc))
            form.Answers.Enqueue(TempFile("doc.wxd"))
            ' The document is unchanged since the save, so only the file question is answered.
            form.OpenFileMenuItem.PerformClick()
            Assert.Equal("L", nav.Groups(1).Nodes(1).Text)
            Assert.Equal("C", nav.Groups(1).Nodes(0).Nodes(0).Text)
            ' Deleting the section deletes its pages: a new section takes none of them over.
            Dim pages() As Integer = {CInt(nav.Groups(1).Nodes(0).Tag), CInt(nav.Groups(1).Nodes(0).Nodes(0).Tag), moved}
            GroupMenu(form, nav.Groups(1), "Delete")
            form.AddGroupRibbonButton.PerformClick()
            ' Saved with False because the file is already named.
            doc = Saved(form, False)
            Assert.Equal("New Section: New Section:", Outline(doc))
            For Each id As Integer In pages
                ' None of the ids has a caption: no record is left, and the new section took none
                ' of them over.
                Assert.Null(New NodeData(doc, id).Caption)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Faults_SwitchingSectionsStoresTheOpenPage()
        Using form As TestForm = Started()
            Dim nav As Navigator = form.Navigator1
            form.ContentBox.SelectedText = "alpha"
            form.AddGroupRibbonButton.PerformClick()
            form.AddNodeRibbonButton.PerformClick()
            form.ContentBox.SelectedText = "gamma"
            ' Choosing a section directly stores the page being left and shows the new section's
            ' page.
            nav.SelectedGroup = nav.Groups(0)
            Assert.Equal("alpha", Shown(form))
            nav.SelectedGroup = nav.Groups(1)
            Assert.Equal("gamma", Shown(form))
            ' A page of another section selected directly: neither page loses its text.
            nav.Groups(0).Nodes(0).Select()
            Assert.Equal("alpha", Shown(form))
            nav.Groups(1).Nodes(0).Select()
            Assert.Equal("gamma", Shown(form))
        End Using
    End Sub

    <Fact>
    Public Sub Faults_DropRules()
        Using form As TestForm = Started()
            Dim g As Group = form.Navigator1.SelectedGroup
            ' Plain text (no RTF) becomes a page holding it.
            Drop(form, Nothing, New DataObject(DataFormats.Text, "plain"), 1, DragDropEffects.Move)
            Assert.Equal("plain", Shown(form))
            ' Pages are told apart by node, not caption: both are "New Node".
            Dim parent As Node = g.Nodes(0)
            ' Dropping the second page on the first makes it a child, so the section has one top
            ' page.
            Drop(form, parent, g.Nodes(1), 1, DragDropEffects.Move)
            Assert.Equal(1, g.Nodes.Count)
            ' A page dropped onto its own child stays where it is.
            Drop(form, parent.Nodes(0), parent, 1, DragDropEffects.Move)
            Assert.Same(g, parent.Group)
            Assert.Equal(1, parent.Nodes.Count)
            ' Plain text dropped on a section or a page is kept too.
            Drop(form, g, New DataObject(DataFormats.Text, "on section"), 1, DragDropEffects.Move)
            Assert.Equal("on section", Shown(form))
            Drop(form, parent, New DataObject(DataFormats.Text, "on page"), 1, DragDropEffects.Move)
            Assert.Equal("on page", Shown(form))
        End Using
    End Sub
End Class
