''' <summary>
''' Drives the main form through its file commands and checks both what the form shows and what the
''' saved files hold. Each test starts a form, queues on form.Answers the replies its dialogs will
''' take, in the order the questions come, and then clicks menu items or ribbon buttons. Saved files
''' are read back through DocumentData and NodeData. Contents turns each stored top page's RTF into
''' plain text, so a test can compare a file before and after a save. StartedWith moves to a fresh
''' current directory before the form loads, so that a document can be put where the start-up code
''' opens it.
''' </summary>
Public Class DocumentTests
    ' Started() with a document on the command line: tests/run gives the runner the arguments
    ' "-parallel none", so RibbonForm_Load opens the file "none" put in the new current directory.
    Private Shared Function StartedWith(ByVal document As String) As TestForm
        ' Each call makes a new randomly named folder under the temp path and makes it the current
        ' directory before the form exists, so the copy made next sits in a folder no earlier
        ' start has used.
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
        ' The copy has to be in place before Show, because Show is when the form's Load runs and
        ' opens it.
        File.Copy(document, TempFile("none"))
        Dim form As New TestForm()
        form.Show()
        ' DoEvents lets window messages queued by showing the form run before the caller starts
        ' clicking.
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Answers the Save As file question with the given name and returns that path, so the test can
    ''' read the file back.
    ''' </summary>
    Private Shared Function SaveAs(ByVal form As TestForm, ByVal name As String) As String
        form.Answers.Enqueue(TempFile(name))
        form.SaveFileAsMenuItem.PerformClick()
        ' Fails the test if the dialog did not take the queued name, which would otherwise be left
        ' to answer a later question by mistake.
        Assert.Empty(form.Answers)
        Return TempFile(name)
    End Function

    ''' <summary>
    ''' The file name is queued before the click because the Open command reads it from the answers
    ''' queue.
    ''' </summary>
    Private Shared Sub Open(ByVal form As TestForm, ByVal fileName As String)
        form.Answers.Enqueue(fileName)
        form.OpenFileMenuItem.PerformClick()
    End Sub

    ' The stored text of each section's top pages, in order.
    Private Shared Function Contents(ByVal fileName As String) As List(Of String)
        ' One RichTextBox is reused for every page; setting Rtf replaces its whole text each time.
        Dim doc As New DocumentData(fileName), box As New RichTextBox(), list As New List(Of String)
        For Each groupId As Integer In doc.GroupIds()
            For Each id As Integer In doc.NodeIds(groupId, -1)
                ' Each page's stored RTF is turned into plain text, so the lists compare words
                ' rather than markup; callers trim the ends or use Contains.
                box.Rtf = New NodeData(doc, id).Content
                list.Add(box.Text)
            Next
        Next
        Return list
    End Function

    Private Shared Sub ClickNodeMenu(ByVal form As TestForm, ByVal caption As String)
        ' Single throws if no entry, or more than one entry, has this caption, so a renamed menu
        ' entry fails the test at once instead of clicking nothing.
        form.Navigator1.SelectedNode.ContextMenu.MenuItems.Cast(Of MenuItem)().Single(Function(item) item.Text = caption).PerformClick()
    End Sub

    ' The pages read are stored as they were unless edited; a page and a section added get ids of their own.
    <Fact>
    Public Sub DocumentOnTheCommandLineOpensAtStart()
        Dim fileName As String
        ' The first run writes two pages, "first" and "second", into the start-up section and
        ' saves them as doc.wxd.
        Using form As TestForm = Started()
            form.ContentBox.Text = "first"
            form.AddNodeRibbonButton.PerformClick()
            form.ContentBox.Text = "second"
            fileName = SaveAs(form, "doc.wxd")
        End Using
        ' The saved file is copied to "none" and opened during start-up, so no Open command is
        ' needed.
        Using form As TestForm = StartedWith(fileName)
            Assert.Equal("first", form.ContentBox.Text.TrimEnd())
            ' No asterisk: a document just opened counts as unchanged, and the caption shows its
            ' title rather than its file name.
            Assert.Equal("Untitled - WriterPadFree", form.Text)
            form.AddNodeRibbonButton.PerformClick()
            form.ContentBox.Text = "third"
            ' AddGroupRibbonButton gives an empty section, so "fourth" is that section's only
            ' page, while "third" joined the first section.
            form.AddGroupRibbonButton.PerformClick()
            form.AddNodeRibbonButton.PerformClick()
            form.ContentBox.Text = "fourth"
            ' No answer is queued: Save writes back to the file opened at start without asking.
            form.SaveFileMenuItem.PerformClick()
            Dim after As List(Of String) = Contents("none")
            ' Four pages come back: the first two match the original file exactly, and "third" and
            ' "fourth" follow once their line ends are trimmed.
            Assert.Equal(Contents(fileName), after.Take(2))
            Assert.Equal({"third", "fourth"}, after.Skip(2).Select(Function(text) text.TrimEnd()))
        End Using
    End Sub

    <Fact>
    Public Sub NewAsksTitleSectionAndPage()
        Using form As TestForm = Started()
            ' The section added here is dropped by New: the saved outline has only one section.
            form.AddGroupRibbonButton.PerformClick()
            ' The three answers are taken in order as the document title, the first section's name
            ' and its first page's name.
            Array.ForEach({"Notes", "Chapter", "Intro"}, AddressOf form.Answers.Enqueue)
            form.NewFileMenuItem.PerformClick()
            Assert.Equal("Notes * - WriterPadFree", form.Text)
            Dim doc As New DocumentData(SaveAs(form, "new.wxd"))
            ' Expected: title Notes, then one section named Chapter holding one page named Intro.
            Assert.Equal("Notes Chapter:Intro", doc.Title & " " & Outline(doc))
        End Using
    End Sub

    <Fact>
    Public Sub NewFromTemplateIsAnUnnamedDocument()
        Using form As TestForm = Started()
            form.ContentBox.Text = "letter head"
            ' Answers in the order they are asked: the template file for Save As Template, the
            ' same file for New From Template, the new document's title, and the file that the
            ' first Save asks for.
            Array.ForEach({TempFile("t.wxt"), TempFile("t.wxt"), "Letter", TempFile("l.wxd")}, AddressOf form.Answers.Enqueue)
            form.SaveAsWriterPadTemplateMenuItem.PerformClick()
            form.ContentBox.Text = ""
            form.NewFileFromTemplateMenuItem.PerformClick()
            ' The new document starts out with the template's text.
            Assert.Equal("letter head", form.ContentBox.Text.TrimEnd())
            Assert.Equal("Letter * - WriterPadFree", form.Text)
            form.SaveFileMenuItem.PerformClick()
            ' The template keeps its own title; only the new document is called Letter, and it
            ' went to l.wxd rather than over the template.
            Assert.Equal("Letter Untitled", New DocumentData(TempFile("l.wxd")).Title & " " & New DocumentData(TempFile("t.wxt")).Title)
        End Using
    End Sub

    ' A saved document reopened shows the same sections, pages (and their nesting) and rich text,
    ' and stores the same again.
    <Fact>
    Public Sub OpenShowsTheSavedSectionsPagesAndText()
        Dim fileName As String
        Using form As TestForm = Started()
            form.ContentBox.Text = "plain bold"
            ' Characters 6 to 9 are "bold"; making them bold gives the reopened RTF something to
            ' check.
            form.ContentBox.Select(6, 4)
            form.BoldRibbonButtonGroupItem.PerformClick()
            ' The child page sits under the first page, so the outline has nesting to restore.
            ClickNodeMenu(form, "New Child Page")
            form.ContentBox.Text = "child text"
            form.AddGroupRibbonButton.PerformClick()
            form.AddNodeRibbonButton.PerformClick()
            form.ContentBox.Text = "second"
            fileName = SaveAs(form, "doc.wxd")
        End Using
        Using form As TestForm = Started()
            ' A second, fresh form opens the file through the menu, so nothing can come from the
            ' first form's memory.
            Open(form, fileName)
            Dim page = form.Navigator1.Groups(0).Nodes(0)
            ' The captions are the defaults the commands give: "New Node" for a page and "New
            ' Child Node" for a child.
            Assert.Equal("2 New Node(New Child Node)", form.Navigator1.Groups.Count & " " & page.Text & "(" & page.Nodes(0).Text & ")")
            ' Opening selects the first page of the first section.
            Assert.Same(page, form.Navigator1.SelectedNode)
            Assert.Equal("plain bold", form.ContentBox.Text.TrimEnd())
            form.ContentBox.Select(6, 4)
            Assert.True(form.ContentBox.SelectionFont.Bold)
            page.Nodes(0).Select()
            Assert.Equal("child text", form.ContentBox.Text.TrimEnd())
            form.Navigator1.Groups(1).Nodes(0).Select()
            Assert.Equal("second", form.ContentBox.Text.TrimEnd())
            ' The file is read before and after a save with no edits; the stored text must not
            ' change.
            Dim before As List(Of String) = Contents(fileName)
            form.SaveFileMenuItem.PerformClick()
            Assert.Equal(before, Contents(fileName))
        End Using
    End Sub

    ' A change of formatting alone is saved too (under Mono the editor raises no TextChanged for it).
    <Fact>
    Public Sub SaveAsksForAFileOnlyTheFirstTime()
        Using form As TestForm = Started()
            form.ContentBox.Text = "one two"
            ' Nothing cancels the file question, so the document stays unsaved and keeps its
            ' asterisk.
            form.Answers.Enqueue(Nothing)
            form.SaveQuickButton.PerformClick()
            Assert.Equal("Untitled * - WriterPadFree", form.Text)
            form.Answers.Enqueue(TempFile("a.wxd"))
            ' With an answer this time, the save names the file and clears the asterisk.
            form.SaveQuickButton.PerformClick()
            Assert.Equal("Untitled - WriterPadFree", form.Text)
            ' Characters 4 to 6 are "two"; bolding them without typing anything must mark the
            ' document as changed again.
            form.ContentBox.Select(4, 3)
            form.BoldRibbonButtonGroupItem.PerformClick()
            Assert.Equal("Untitled * - WriterPadFree", form.Text)
            ' The file is already named, so Save asks nothing and writes it.
            form.SaveFileMenuItem.PerformClick()
            ' "\b" right before two in page 1's stored RTF shows that the bold was saved.
            Assert.Contains("one \b two", New NodeData(New DocumentData(TempFile("a.wxd")), 1).Content)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsAlwaysAsksAndTheDocumentMoves()
        Using form As TestForm = Started()
            Dim first As String = SaveAs(form, "a.wxd")
            form.ContentBox.Text = "moved"
            ' Save As asks again even though the document already has a file, and from then on the
            ' document belongs to b.wxd.
            Dim second As String = SaveAs(form, "b.wxd")
            ' Status bar: the title, four spaces, then the current file's path.
            Assert.Equal("Untitled    " & second, form.Ribbon1.StatusBar.Text)
            form.ContentBox.Text = "later"
            form.SaveFileMenuItem.PerformClick()
            Assert.Contains("later", Contents(second)(0))
            ' a.wxd keeps what it held when it was first saved, before "moved" was typed.
            Assert.DoesNotContain("moved", Contents(first)(0))
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsTemplateKeepsTheDocumentsFile()
        Using form As TestForm = Started()
            Dim fileName As String = SaveAs(form, "a.wxd")
            form.ContentBox.Text = "boiler plate"
            form.Answers.Enqueue(TempFile("t.wxt"))
            ' Only the template file gets this text; the document's own file stays the one Save
            ' writes to.
            form.SaveAsWriterPadTemplateMenuItem.PerformClick()
            Assert.Contains("boiler plate", Contents(TempFile("t.wxt"))(0))
            form.ContentBox.Text = "own text"
            form.SaveFileMenuItem.PerformClick()
            ' The later plain Save still goes to a.wxd.
            Assert.Contains("own text", Contents(fileName)(0))
        End Using
    End Sub

    ' Cancel, and Yes with the file question cancelled, keep the document; Yes saves, No drops the changes.
    <Fact>
    Public Sub CloseAsksToSaveUnsavedChanges()
        Using form As TestForm = Started()
            Dim fileName As String = TempFile("closed.wxd")
            form.ContentBox.Text = "keep me"
            ' Five answers for three Close clicks: Cancel for the first; Yes, then Nothing for the
            ' file question, for the second; Yes, then the file name, for the third.
            Array.ForEach(New Object() {DialogResult.Cancel, DialogResult.Yes, Nothing, DialogResult.Yes, fileName}, AddressOf form.Answers.Enqueue)
            form.CloseFileMenuItem.PerformClick()
            form.CloseFileMenuItem.PerformClick()
            Assert.Equal("keep me", form.ContentBox.Text)
            form.CloseFileMenuItem.PerformClick()
            ' Once the changes are saved the document closes and the navigator is empty.
            Assert.Equal(0, form.Navigator1.Groups.Count)
            Assert.Contains("keep me", Contents(fileName)(0))
            Open(form, fileName)
            ' A freshly opened, unchanged document closes without a question; none is queued.
            form.CloseFileMenuItem.PerformClick()
            Assert.Equal(0, form.Navigator1.Groups.Count)
            Open(form, fileName)
            form.ContentBox.Text = "drop me"
            ' No discards the typed text, so the file still holds "keep me".
            form.Answers.Enqueue(DialogResult.No)
            form.CloseFileMenuItem.PerformClick()
            Assert.Equal(0, form.Navigator1.Groups.Count)
            Assert.DoesNotContain("drop me", Contents(fileName)(0))
        End Using
    End Sub

    ' Closing the window runs RibbonForm_FormClosing, which saves the list; later forms still work.
    <Fact>
    Public Sub RecentFilesOpenDropFailuresAndSurviveARestart()
        Dim kept, lost As String
        Using form As TestForm = Started()
            form.ContentBox.Text = "kept"
            kept = SaveAs(form, "kept.wxd")
            form.ContentBox.Text = "lost"
            lost = SaveAs(form, "lost.wxd")
            Dim menu = form.Ribbon1.ApplicationButton
            ' Newest first: lost.wxd was saved last.
            Assert.Equal({lost, kept}, menu.RecentFiles.Take(2))
            ' RecentFile1 is the second entry, here kept.wxd; opening it moves it to the front, as
            ' the next start shows.
            menu.BuildMenu().Items("RecentFile1").PerformClick()
            Assert.Equal("kept", form.ContentBox.Text.TrimEnd())
            form.Close()
        End Using
        Using form As TestForm = Started()
            Dim menu = form.Ribbon1.ApplicationButton
            ' The new form reads the list as it was saved at closing, with kept now ahead of lost.
            Assert.Equal({kept, lost}, menu.RecentFiles.Take(2))
            File.Delete(lost)
            ' RecentFile1 now points at the deleted lost.wxd, so opening it throws an IOException
            ' and the entry is dropped from the list.
            Assert.ThrowsAny(Of IOException)(Sub() menu.BuildMenu().Items("RecentFile1").PerformClick())
            Assert.DoesNotContain(lost, menu.RecentFiles)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingKeepsWindowPlaceAndOptionsForTheNextStart()
        Dim settings As WriterPadFree.My.MySettings = WriterPadFree.My.MySettings.Default
        ' The current option is read so that the test can flip it and see the flipped value
        ' stored.
        Dim headers As Boolean = settings.IncludeHeaders
        Try
            Using form As TestForm = Started()
                form.Bounds = New Rectangle(30, 50, 640, 480)
                form.Ribbon1.SelectedTab = form.HelpRibbonTab
                ' The Options dialog takes an action as its answer; Single fails the test unless
                ' the dialog has exactly one check box and one number box.
                form.Answers.Enqueue(New Action(Of Form)(
                    Sub(dialog)
                        dialog.Controls.OfType(Of CheckBox)().Single().Checked = Not headers
                        dialog.Controls.OfType(Of NumericUpDown)().Single().Value = 35
                    End Sub))
                form.OptionsRibbonButton.PerformClick()
                form.Close()
            End Using
            ' Reload rereads the stored settings, so the values checked are the ones written when
            ' the window closed.
            settings.Reload()
            Assert.Equal({New Size(640, 480), New Point(30, 50), Not headers, 35},
                         {settings.MainFormSize, settings.MainFormLocation, settings.IncludeHeaders, settings.TextSpacing})
        Finally
            ' Reset puts the settings back to their defaults whatever the asserts did, so later
            ' starts do not begin at 640 by 480 at 30,50.
            settings.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub DocumentInformationShowsInTitleAndStatusBar()
        Using form As TestForm = Started()
            Dim fileName As String = SaveAs(form, "info.wxd")
            form.Answers.Enqueue("Report")
            ' The second click's question is cancelled; the title must stay Report rather than be
            ' cleared.
            form.Answers.Enqueue(Nothing)
            form.DocumentInfoRibbonButton.PerformClick()
            form.DocumentInfoRibbonButton.PerformClick()
            ' Changing the title marks the document unsaved.
            Assert.Equal("Report * - WriterPadFree", form.Text)
            Assert.Equal("Report    " & fileName, form.Ribbon1.StatusBar.Text)
            form.SaveFileMenuItem.PerformClick()
            ' The title is stored in the file, not just shown.
            Assert.Equal("Report", New DocumentData(fileName).Title)
        End Using
    End Sub

    ' A deleted page or section takes its pages out of the file (none comes back under the new
    ' section that gets its id); a section can be added right after the selected page is deleted.
    <Fact>
    Public Sub DeletedSectionsAndPagesLeaveNoRecords()
        Using form As TestForm = Started()
            Dim gone As New List(Of Integer)
            ' The same steps run once with Delete Page and once with Delete Section, each time on
            ' a page that has a child.
            For Each remove As Button In {form.RemoveNodeRibbonButton, form.RemoveGroupRibbonButton}
                form.AddNodeRibbonButton.PerformClick()
                ClickNodeMenu(form, "New Child Page")
                ' Tag holds the page's id; the child's id and then its parent's are kept to look
                ' up in the file.
                gone.Add(CInt(form.Navigator1.SelectedNode.Tag))
                form.Navigator1.SelectedNode.Parent.Select()
                gone.Add(CInt(form.Navigator1.SelectedNode.Tag))
                ' Deleting the parent page, or the section around it, has to remove the child as
                ' well.
                remove.PerformClick()
                ' In the first pass this adds the empty second section; the second pass puts its
                ' page there, removes that section, and adds an empty one in its place.
                form.AddGroupRibbonButton.PerformClick()
            Next
            Dim doc As New DocumentData(SaveAs(form, "deleted.wxd"))
            ' The first section keeps only its start-up page, and the second section is the empty
            ' one added last.
            Assert.Equal("New Section:New Node New Section:", Outline(doc))
            ' For each of the four recorded ids, no row is left in the Nodes table.
            Assert.All(gone, Sub(id) Assert.Null(doc.Row("Nodes", id)))
        End Using
    End Sub
End Class
