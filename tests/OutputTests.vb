Imports System.Drawing.Printing
Imports System.Reflection
Imports PureComponents.Navigator

Public Class OutputTests
    ' S1 (P1 "alpha", P2 "beta") and S2 (P3 "gamma"), built through the ribbon; P3 stays open.
    Private Shared Sub BuildDocument(ByVal form As TestForm, Optional ByVal firstText As String = "alpha")
        ' The started form already has one section and one page selected, so these lines rename
        ' them rather than adding new ones.
        form.Navigator1.SelectedGroup.Text = "S1"
        form.Navigator1.SelectedNode.Text = "P1"
        ' firstText lets the print test put a long text into P1 while the other pages stay short.
        form.ContentBox.Text = firstText
        ' P2 goes into S1 because the new section is only added on the next line.
        AddPage(form, "P2", "beta")
        form.AddGroupRibbonButton.PerformClick()
        ' The renamed section is the one the button just added, so P3 below is placed in S2.
        form.Navigator1.SelectedGroup.Text = "S2"
        AddPage(form, "P3", "gamma")
    End Sub

    Private Shared Sub AddPage(ByVal form As TestForm, ByVal caption As String, ByVal text As String)
        ' The button is expected to select the new page, so the caption and editor text that
        ' follow apply to it.
        form.AddNodeRibbonButton.PerformClick()
        form.Navigator1.SelectedNode.Text = caption
        form.ContentBox.Text = text
    End Sub

    ' The options dialog's fields: navigator style, navigator theme, include headers, text spacing.
    Private Shared Function Fields(ByVal dialog As Form) As Object()
        ' The first combo is taken as the style and the second as the theme, so this depends on
        ' the dialog's control order. Single() fails the test if the dialog holds more than one
        ' check box or numeric box.
        Dim combos() As ComboBox = dialog.Controls.OfType(Of ComboBox)().ToArray()
        Return {combos(0), combos(1), dialog.Controls.OfType(Of CheckBox)().Single(), dialog.Controls.OfType(Of NumericUpDown)().Single()}
    End Function

    ' Sets the options through the Options button of the Help tab: include headers, and the others
    ' when a style is given.
    Private Shared Sub SetOptions(ByVal form As TestForm, ByVal headers As Boolean, _
            Optional ByVal style As Integer = -1, Optional ByVal theme As Integer = 0, Optional ByVal spacing As Integer = 1)
        ' The Options button is reached on the Help tab, so that tab is selected before the click.
        form.Ribbon1.SelectedTab = form.HelpRibbonTab
        ' The answer is queued before the click because the click shows the dialog through
        ' ShowModalDialog, which dequeues it, runs it on the dialog and returns OK.
        form.Answers.Enqueue(New Action(Of Form)(
            Sub(dialog)
                Dim f() As Object = Fields(dialog)
                ' f is an Object array, so Checked, SelectedIndex and Value are set by late
                ' binding on the actual controls.
                f(2).Checked = headers
                ' On a single-line If, all three colon-separated assignments depend on the
                ' condition, so the default style of -1 leaves style, theme and spacing as they
                ' were and changes only the header box.
                If style >= 0 Then f(0).SelectedIndex = style : f(1).SelectedIndex = theme : f(3).Value = spacing
            End Sub))
        form.OptionsRibbonButton.PerformClick()
    End Sub

    ' Opens the options dialog from the application menu and returns what it shows (OK keeps it).
    Private Shared Function ShownOptions(ByVal form As TestForm) As String
        ' The lambda assigns shown while the dialog is open during PerformClick, so it is already
        ' filled when the function returns. For example, style 1, theme 2, headers off and spacing
        ' 37 give "1,2,False,37".
        Dim shown As String = ""
        form.Answers.Enqueue(New Action(Of Form)(
            Sub(dialog)
                Dim f() As Object = Fields(dialog)
                shown = String.Join(",", f(0).SelectedIndex, f(1).SelectedIndex, f(2).Checked, f(3).Value)
            End Sub))
        ' The application menu route is used here and the ribbon route in SetOptions, so both
        ' entry points are exercised.
        form.Ribbon1.ApplicationButton.BuildMenu().Items("OptionsButton").PerformClick()
        Return shown
    End Function

    Private Shared Sub Choose(ByVal menu As ContextMenu, ByVal text As String)
        ' Single fails unless exactly one item has this exact text.
        menu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text = text).PerformClick()
    End Sub

    ' A right-button press on a section's header, as the navigator reports it.
    Private Shared Sub RightClick(ByVal form As TestForm, ByVal group As Group)
        ' The form's handler is invoked directly by reflection with a single right-button click at
        ' 0,0, which makes the given section the current one for printing and for its context
        ' menu.
        GetType(RibbonForm).GetMethod("Navigator1_GroupMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(form, New Object() {New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0), group})
    End Sub

    ' A written file's text, its lines joined by "|" (trailing line breaks left out).
    Private Shared Function Lines(ByVal path As String, Optional ByVal rtf As Boolean = True) As String
        Using box As New RichTextBox()
            ' RTF is parsed so that only the visible text is compared and formatting codes are
            ' dropped.
            If rtf Then box.Rtf = File.ReadAllText(path)
            ' RichTextBox.Text separates lines with vbLf, and TrimEnd drops the final paragraph
            ' break, so a file reading S1, P1, alpha on three lines becomes "S1|P1|alpha".
            Return If(rtf, box.Text, File.ReadAllText(path)).TrimEnd().Replace(vbLf, "|")
        End Using
    End Function

    Private Shared Function StorePage(ByVal doc As DocumentData, ByVal groupId As Integer, ByVal parentId As Integer, _
            ByVal index As Integer, ByVal content As String) As Integer
        ' A page with no parent (-1) is at level 0 and a child is at level 1, and each caption is
        ' "Page " followed by the content.
        Dim nData As New NodeData(doc) With {.GroupId = groupId, .ParentId = parentId, .Index = index, _
            .Level = If(parentId < 0, 0, 1), .Caption = "Page " & content, .Content = content}
        nData.Save()
        ' The id exists only after Save and is returned so that a child page can name this page as
        ' its parent.
        Return nData.NodeId
    End Function

    Private Shared Function Pages(ByVal document As PrintDocument) As Integer
        ' A preview controller renders the pages in memory, so no printer is needed, and its page
        ' list gives the count.
        Dim controller As New PreviewPrintController()
        document.PrintController = controller
        document.Print()
        Return controller.GetPreviewPageInfo().Length
    End Function

    <Fact>
    Public Sub ImportRtfAndTextFilesIntoCurrentPage()
        Using form As TestForm = Started()
            ' The RTF file has a bold word that should import as the plain text "Rich one". The
            ' text file contains RTF-like braces that should stay literal.
            File.WriteAllText(TempFile("in.rtf"), "{\rtf1\ansi {\b Rich} one\par}")
            File.WriteAllText(TempFile("in.txt"), "{\b not rich}")
            File.WriteAllText(TempFile("menu.txt"), "from the editor menu")
            ' The stored page's text.
            Dim stored = Function()
                             Dim doc As New DocumentData(TempFile("doc.wxd"))
                             Using box As New RichTextBox()
                                 box.Rtf = New NodeData(doc, doc.NodeIds(doc.GroupIds()(0), -1)(0)).Content
                                 Return box.Text.TrimEnd()
                             End Using
                         End Function
            ' The first save asks for a file name. The later saves queue no answer, so they must
            ' reuse that name, because a dialog would dequeue from an empty queue and throw.
            form.Answers.Enqueue(TempFile("doc.wxd"))
            form.SaveFileMenuItem.PerformClick()
            form.Answers.Enqueue(TempFile("in.rtf"))
            form.OpenRichTextFileMenuItem.PerformClick()
            ' The imported RTF ends with a paragraph break, which TrimEnd removes.
            Assert.Equal("Rich one", form.ContentBox.Text.TrimEnd())
            form.SaveFileMenuItem.PerformClick()
            Assert.Equal("Rich one", stored())
            form.Answers.Enqueue(TempFile("in.txt"))
            form.OpenTextFileMenuItem.PerformClick()
            ' The plain-text import is compared without trimming, so the braces must arrive
            ' exactly as written in the file.
            Assert.Equal("{\b not rich}", form.ContentBox.Text)
            form.Answers.Enqueue(TempFile("menu.txt"))
            ' The editor's context menu answers its file dialog from the same queue.
            Choose(form.ContentBox.ContextMenu, "Import...")
            form.SaveFileMenuItem.PerformClick()
            Assert.Equal("from the editor menu", stored())
        End Using
    End Sub

    <Fact>
    Public Sub SaveDocumentAsTextAndRtfWithAndWithoutHeaders()
        Using form As TestForm = Started()
            BuildDocument(form)
            SetOptions(form, True)
            form.Answers.Enqueue(TempFile("doc.txt"))
            form.SaveAsTextFileMenuItem.PerformClick()
            ' With headers on, each section caption comes before its pages, and each page caption
            ' comes before its content, all in document order.
            Assert.Equal("S1|P1|alpha|P2|beta|S2|P3|gamma", Lines(TempFile("doc.txt"), False))
            SetOptions(form, False)
            form.Answers.Enqueue(TempFile("doc.rtf"))
            form.SaveAsRichTextFileMenuItem.PerformClick()
            Assert.StartsWith("{\rtf", File.ReadAllText(TempFile("doc.rtf")))
            ' With headers off, only the contents remain.
            Assert.Equal("alpha|beta|gamma", Lines(TempFile("doc.rtf")))
        End Using
    End Sub

    <Fact>
    Public Sub PrintDocumentSectionAndPageOverAsManyPagesAsNeeded()
        Using form As TestForm = Started()
            ' P1 gets 200 lines so that it must span several printed pages. P3 is still selected
            ' after BuildDocument.
            BuildDocument(form, String.Join(vbLf, Enumerable.Range(1, 200).Select(Function(i) "line " & i)))
            ' The current page is the short P3, so it fits on one page.
            Assert.Equal(1, Pages(form.PrintNode1))
            Dim documentPages As Integer = Pages(form.PrintDocument1)
            Assert.True(documentPages > 1)
            ' A second print gives the same count, so nothing carries over from one print run to
            ' the next.
            Assert.Equal(documentPages, Pages(form.PrintDocument1))
            ' Selecting P1 makes the page print use the long text.
            form.Navigator1.Groups(0).Nodes(0).Select()
            Assert.True(Pages(form.PrintNode1) > 1)
            ' The right click makes S2 the printed section, and S2 holds only the short P3.
            RightClick(form, form.Navigator1.Groups(1))
            Assert.Equal(1, Pages(form.PrintGroup1))
        End Using
    End Sub

    <Fact>
    Public Sub OptionsApplyAtOnceAndSurviveARestart()
        Dim settings As WriterPadFree.My.MySettings = WriterPadFree.My.MySettings.Default
        Dim names() As String = {"MainFormNavStyle", "MainFormNavTheme", "IncludeHeaders", "TextSpacing", "MainFormSize", "MainFormLocation"}
        ' Size and location are kept along with the four options, and the Finally block writes all
        ' six back and saves them.
        Dim saved() As Object = names.Select(Function(name) settings(name)).ToArray()
        Try
            Using form As TestForm = Started()
                ' These are headers off, style 1, theme 2 and spacing 37. The asserts show that
                ' style 1 means lines without full-row select and that theme 2 is
                ' Office2007Silver.
                SetOptions(form, False, 1, 2, 37)
                Assert.True(form.Navigator1.Style.ShowLines And Not form.Navigator1.Style.FullRowSelect)
                Assert.Equal(NavigatorTheme.Office2007Silver, form.Navigator1.Theme)
                ' A Nothing answer cancels the dialog, and ShownOptions then proves that Cancel
                ' changed nothing.
                form.Answers.Enqueue(Nothing)
                form.Ribbon1.ApplicationButton.BuildMenu().Items("OptionsButton").PerformClick()
                Assert.Equal("1,2,False,37", ShownOptions(form))
                form.Close()
            End Using
            ' Reload rereads the saved settings, so the second form starts from what was persisted
            ' rather than from values held in memory.
            settings.Reload()
            Using form As TestForm = Started()
                Assert.Equal(NavigatorTheme.Office2007Silver, form.Navigator1.Theme)
                Assert.True(form.Navigator1.Style.ShowLines)
                Assert.Equal("1,2,False,37", ShownOptions(form))
            End Using
        Finally
            For index As Integer = 0 To names.Length - 1
                settings(names(index)) = saved(index)
            Next
            settings.Save()
        End Try
    End Sub

    <Fact>
    Public Sub HelpEntriesOpenTheHelpFile()
        Dim viewer As String = Environment.GetEnvironmentVariable("MONO_HELP_VIEWER")
        Try
            Using form As TestForm = Started()
                Dim record As String = TempFile("viewer.out")
                Dim script As String = TempFile("viewer.sh")
                ' The script writes to a temporary file and then moves it, so the polling loop
                ' never reads a half-written record.
                File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$@"" > " & record & ".tmp; mv " & record & ".tmp " & record & vbLf)
                Process.Start("chmod", "+x " & script).WaitForExit()
                Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", script)
                form.Ribbon1.SelectedTab = form.HelpRibbonTab
                Dim opened As New List(Of String)
                ' Mono's Help.ShowHelp opens no viewer for an index or a search, so only these two are checked.
                For Each button As Control In New Control() {form.HelpContentsRibbonButton, form.Ribbon1.HelpButton}
                    ' The record is deleted first so that the previous button's output is not
                    ' counted.
                    File.Delete(record)
                    ' Control has no PerformClick, so the call is made late-bound through Object.
                    DirectCast(button, Object).PerformClick()
                    ' The viewer runs as a separate process, so the loop waits up to 5 seconds,
                    ' checking every 50 ms.
                    Dim until As DateTime = DateTime.Now.AddSeconds(5)
                    While Not File.Exists(record) AndAlso DateTime.Now < until
                        Threading.Thread.Sleep(50)
                    End While
                    ' An entry reads "text:chm" only if the viewer received the help file's name.
                    ' Otherwise it ends with ":", which shows which button failed.
                    opened.Add(button.Text & ":" & If(File.Exists(record) AndAlso File.ReadAllText(record).Contains("WriterPadFree.chm"), "chm", ""))
                Next
                Assert.Equal({"Contents:chm", "?:chm"}, opened)
            End Using
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        End Try
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheAssemblyInformation()
        Dim program As Assembly = GetType(AboutBox1).Assembly
        Dim expected() As String = {program.GetCustomAttribute(Of AssemblyProductAttribute)().Product, program.GetName().Version.ToString(), _
            program.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright, program.GetCustomAttribute(Of AssemblyDescriptionAttribute)().Description}
        Using about As New AboutBox1()
            about.Show()
            Dim shown As String = String.Join("|", about.Controls.OfType(Of Label)().Select(Function(l) l.Text))
            ' An empty expected string would pass the Contains check for any text, so empty values
            ' are ruled out first.
            Assert.DoesNotContain("", expected)
            Assert.All(expected, Sub(text) Assert.Contains(text, shown))
            ' The accept button closes the box with OK when Enter is pressed.
            Assert.Equal(DialogResult.OK, DirectCast(about.AcceptButton, Button).DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub ExportPageAndSectionFromContextMenus()
        Using form As TestForm = Started()
            BuildDocument(form)
            SetOptions(form, True)
            form.Navigator1.Groups(0).Nodes(1).Select()
            form.Answers.Enqueue(TempFile("node.rtf"))
            ' With headers on, exporting a page writes its caption before its content.
            Choose(form.Navigator1.SelectedNode.ContextMenu, "Export...")
            Assert.Equal("P2|beta", Lines(TempFile("node.rtf")))
            ' The edit is not saved, yet the editor's export must include it, so that export uses
            ' the box's current text.
            form.ContentBox.Text = "beta edited"
            form.Answers.Enqueue(TempFile("box.rtf"))
            Choose(form.ContentBox.ContextMenu, "Export...")
            Assert.Equal("P2|beta edited", Lines(TempFile("box.rtf")))
            ' The right click makes S2 the section that its context menu acts on.
            RightClick(form, form.Navigator1.Groups(1))
            form.Answers.Enqueue(TempFile("group.rtf"))
            Choose(form.Navigator1.Groups(1).ContextMenu, "Export...")
            ' Exporting a section writes its caption, then each of its pages with captions.
            Assert.Equal("S2|P3|gamma", Lines(TempFile("group.rtf")))
        End Using
    End Sub

    <Fact>
    Public Sub ExportHoldsStoredSectionsAndPagesInOrderAlsoPlainTextContent()
        ' Sections stored out of order, a child page, and a page stored as plain text (not RTF).
        Dim doc As New DocumentData()
        ' S2 is stored before S1, but the Index values must decide the order.
        Dim s2 As New GroupData(doc) With {.Caption = "S2", .Index = 1}
        s2.Save()
        Dim s1 As New GroupData(doc) With {.Caption = "S1", .Index = 0}
        s1.Save()
        Dim p1 As Integer = StorePage(doc, s1.GroupId, -1, 0, "{\rtf1\ansi alpha}")
        ' This content is plain text, not RTF.
        StorePage(doc, s1.GroupId, -1, 1, "beta plain")
        ' The child belongs to P1 at index 0.
        StorePage(doc, s1.GroupId, p1, 0, "{\rtf1\ansi child\par}")
        StorePage(doc, s2.GroupId, -1, 0, "{\rtf1\ansi gamma\par}")
        Using form As TestForm = Started()
            ' Saving after Started puts the file in the test's own folder, because Started changes
            ' the current directory that TempFile uses.
            doc.Save(TempFile("stored.wxd"))
            form.Answers.Enqueue(TempFile("stored.wxd"))
            form.OpenFileMenuItem.PerformClick()
            SetOptions(form, False)
            form.Answers.Enqueue(TempFile("all.txt"))
            form.SaveAsTextFileMenuItem.PerformClick()
            ' The child follows its parent and comes before the parent's next sibling, sections
            ' follow their Index, and plain content is exported unchanged.
            Assert.Equal("alpha|child|beta plain|gamma", Lines(TempFile("all.txt"), False))
        End Using
    End Sub
End Class
