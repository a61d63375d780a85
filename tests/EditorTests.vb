Imports System.Reflection

''' <summary>
''' Checks the editor commands and the state of their buttons: clipboard, keys, character styles,
''' case, alignment, spacing and word count.
''' </summary>
Public Class EditorTests
    ''' <summary>Raises the form's KeyDown as KeyPreview does for a key pressed in the editor.</summary>
    Private Shared Function PressKey(ByVal form As Form, ByVal keyData As Keys) As KeyEventArgs
        Dim e As New KeyEventArgs(keyData)
        ' OnKeyDown is protected, so reflection is used to raise it on the form; the handlers get
        ' this same KeyEventArgs, and its Handled flag tells the caller whether they took the key.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {e})
        Return e
    End Function

    ''' <summary>
    ''' The style of each character but the last: B, I and U for bold, italic and underline, "-"
    ''' for none. Mono's box reports the last character of a line in the font of the one before.
    ''' </summary>
    Private Shared Function Styles(ByVal box As RichTextBox) As String
        Dim parts As New List(Of String)
        For index As Integer = 0 To box.TextLength - 2
            ' Each character is selected on its own, so SelectionFont reports that character's
            ' font alone.
            box.Select(index, 1)
            Dim f As Font = box.SelectionFont
            ' Bold and italic give "BI"; a plain character gives "-", because only
            ' FontStyle.Regular adds the dash.
            parts.Add(If(f.Bold, "B", "") & If(f.Italic, "I", "") & If(f.Underline, "U", "") & If(f.Style = FontStyle.Regular, "-", ""))
        Next
        Return String.Join(" ", parts)
    End Function

    <Fact>
    Public Sub ClipboardAndEditingButtons()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "one two three"
            box.Select(4, 3)
            form.CopyRibbonButtonGroupItem.PerformClick()
            ' Characters 4 to 6 of "one two three" are "two".
            Assert.Equal("two", Clipboard.GetText())
            box.Select(0, 4)
            ' Cut removes "one " from the front and puts it on the clipboard.
            form.CutRibbonButtonGroupItem.PerformClick()
            Assert.Equal({"two three", "one "}, {box.Text, Clipboard.GetText()})
            ' Undo brings the cut text back.
            form.UndoRibbonButton.PerformClick()
            Assert.Equal("one two three", box.Text)
            ' Plain text, so that the paste adds no paragraph end.
            Clipboard.SetText("new ")
            box.Select(0, 0)
            form.PasteRibbonButton.PerformClick()
            Assert.Equal("new one two three", box.Text)
            box.Select(4, 0)
            ' With nothing selected, Delete removes the character after the caret: the "o" at
            ' index 4.
            form.DeleteRibbonButtonGroupItem.PerformClick()
            Assert.Equal("new ne two three", box.Text)
            form.SelectAllRibbonButtonGroupItem.PerformClick()
            ' Select All covers the whole text, starting at position 0.
            Assert.Equal({0, box.TextLength}, {box.SelectionStart, box.SelectionLength})
        End Using
    End Sub

    <Fact>
    Public Sub CtrlXAndCtrlVCutAndPaste()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "one two"
            box.Select(0, 4)
            ' X without Control is not handled and leaves the text as it was.
            Assert.False(PressKey(form, Keys.X).Handled)
            Assert.Equal("one two", box.Text)
            ' Control+X is handled by the form and cuts "one ".
            Assert.True(PressKey(form, Keys.Control Or Keys.X).Handled)
            Assert.Equal({"two", "one "}, {box.Text, Clipboard.GetText()})
            box.Select(3, 0)
            Assert.True(PressKey(form, Keys.Control Or Keys.V).Handled)
            ' Pasting "one " at the end gives "twoone "; TrimEnd drops the trailing space and any
            ' line end.
            Assert.Equal("twoone", box.Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub BoldItalicUnderlineToggleOverTheSelection()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "abc."
            box.Select(1, 1)
            ' Only "b" is selected; the three toggles turn bold, italic and underline on for that
            ' letter.
            form.BoldRibbonButtonGroupItem.PerformClick()
            form.ItalicRibbonButtonGroupItem.PerformClick()
            form.UnderlineRibbonButtonGroupItem.PerformClick()
            Assert.Equal("- BIU -", Styles(box))
            box.Select(1, 1)
            ' Italic clicked again turns italic off and leaves bold and underline.
            form.ItalicRibbonButtonGroupItem.PerformClick()
            Assert.Equal("- BU -", Styles(box))
            box.Select(1, 1)
            form.BoldRibbonButtonGroupItem.PerformClick()
            form.UnderlineRibbonButtonGroupItem.PerformClick()
            ' Bold and underline clicked again leave "b" plain, like its neighbours.
            Assert.Equal("- - -", Styles(box))
            ' A font chosen in the Font dialog, which xdotool fills in, stays after a page switch.
            ' Mono's RTF reader drops a font that starts inside a line, so the first character gets it.
            form.AddNodeRibbonButton.PerformClick()
            form.Navigator1.SelectedGroup.Nodes(0).Select()
            box.Select(0, 1)
            ' The Font dialog is modal, so xdotool runs on a thread started before the click: it
            ' waits for a visible window titled Font, types the style and presses Return.
            Dim input As New Threading.Thread(Sub()
                                                  Process.Start("xdotool", "search --sync --onlyvisible --name ^Font$ windowfocus --sync").WaitForExit()
                                                  Process.Start("xdotool", "type ""Bold Italic""").WaitForExit()
                                                  Process.Start("xdotool", "key Return").WaitForExit()
                                              End Sub)
            input.Start()
            ' This blocks until the dialog closes.
            form.FontRibbonButton.PerformClick()
            input.Join()
            ' Leaving the page and coming back reloads it, so the check sees the font as stored
            ' and read back rather than what the box held.
            form.Navigator1.SelectedGroup.Nodes(1).Select()
            form.Navigator1.SelectedGroup.Nodes(0).Select()
            ' StartsWith is used because the reloaded text can end differently; the first letter
            ' is bold italic and the next ones are plain.
            Assert.StartsWith("BI - -", Styles(box))
        End Using
    End Sub

    <Fact>
    Public Sub CaseMenuEntries()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "say hELLO world. bye"
            ' Characters 4 to 14 are "hELLO world".
            box.Select(4, 11)
            form.UppercaseRibbonMenuTopLevelItem.PerformClick()
            Assert.Equal("say HELLO WORLD. bye", box.Text)
            box.Select(4, 11)
            form.LowercaseRibbonMenuTopLevelItem.PerformClick()
            Assert.Equal("say hello world. bye", box.Text)
            ' Sixteen characters from index 4 reach the end; sentence case capitalises only the
            ' selection's first letter, so "bye" after the full stop stays in lower case.
            box.Select(4, 16)
            form.SentenceCaseRibbonMenuTopLevelItem.PerformClick()
            Assert.Equal("say Hello world. bye", box.Text)
            box.Select(0, 20)
            ' Title case capitalises the first letter of every word in the whole text.
            form.TitleCaseRibbonMenuTopLevelItem.PerformClick()
            Assert.Equal("Say Hello World. Bye", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AlignmentFixSpacesAndIndentHandlers()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "one  two  three"
            form.CenterRibbonButtonGroupItem.PerformClick()
            ' Each button sets the alignment read back through SelectionAlignment; the three
            ' buttons are checked in turn.
            Assert.Equal(HorizontalAlignment.Center, box.SelectionAlignment)
            form.RightRibbonButtonGroupItem.PerformClick()
            Assert.Equal(HorizontalAlignment.Right, box.SelectionAlignment)
            form.LeftRibbonButtonGroupItem.PerformClick()
            Assert.Equal(HorizontalAlignment.Left, box.SelectionAlignment)
            box.Select(0, 8)
            ' The first 8 characters are "one  two": only the double space inside the selection
            ' becomes one space, and the one before "three" stays.
            form.FixSpacesRibbonButtonGroupItem.PerformClick()
            Assert.Equal("one two  three", box.Text)
            ' Mono's box keeps no bullets or indents: the handlers only have to run.
            form.BulletsRibbonButtonGroupItem.PerformClick()
            form.IndentRibbonButtonGroupItem.PerformClick()
            form.OutdentRibbonButtonGroupItem.PerformClick()
            ' Every entry of the indents drop-down is clicked in turn.
            For Each item As ToolStripItem In form.IndentsRibbonDropDownButton.MenuItems
                item.PerformClick()
            Next
            Assert.Equal("one two  three", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WordCountAndButtonsFollowTextClipboardAndSelection()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            Clipboard.Clear()
            ' Tab, line feed and runs of spaces all separate words, and leading or trailing spaces
            ' add none, so the count is four.
            box.Text = "one two" & vbTab & "three" & vbLf & " four  "
            Assert.Equal("4 words", form.WordCountRibbonTextBox.Text)
            Assert.False(form.PasteRibbonButton.Enabled)
            Assert.False(form.UndoRibbonButton.Enabled)
            ' RTF on the clipboard is enough to enable Paste.
            Clipboard.SetData(DataFormats.Rtf, "{\rtf1 x}")
            box.Select(0, 3)
            ' Replacing "one" with "1 2" adds a word, giving 5, and gives Undo something to undo.
            box.SelectedText = "1 2"
            Assert.Equal("5 words", form.WordCountRibbonTextBox.Text)
            Assert.True(form.UndoRibbonButton.Enabled And form.PasteRibbonButton.Enabled)
            For Each text As String In {Nothing, "x"}
                ' First with an empty clipboard, then with plain text; Paste's state is read after
                ' focus leaves the editor and returns, and pending messages have run.
                If text Is Nothing Then Clipboard.Clear() Else Clipboard.SetText(text)
                form.Navigator1.Focus()
                box.Focus()
                Application.DoEvents()
                Assert.Equal(text IsNot Nothing, form.PasteRibbonButton.Enabled)
            Next
            ' Mono raises SelectionChanged when the start moves, before the length is set: the
            ' selections keep one length.
            box.Select(0, 1)
            ' Index 0 now holds "1"; it is made bold and underlined.
            box.SelectionFont = New Font(box.Font, FontStyle.Bold Or FontStyle.Underline)
            ' Index 4 is the plain "t" of "two", so both buttons must show off.
            box.Select(4, 1)
            Assert.False(form.BoldRibbonButtonGroupItem.Selected Or form.UnderlineRibbonButtonGroupItem.Selected)
            box.Select(0, 1)
            ' Back on the bold, underlined "1": Bold and Underline are on, Italic is off.
            Assert.Equal({True, False, True}, {form.BoldRibbonButtonGroupItem.Selected, form.ItalicRibbonButtonGroupItem.Selected, form.UnderlineRibbonButtonGroupItem.Selected})
        End Using
    End Sub

    <Fact>
    Public Sub Fault_StyleOverMixedSelectionTurnsAllOnThenAllOffKeepingOtherStyles()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "abcd."
            box.Select(0, 2)
            ' "a" and "b" become bold.
            form.BoldRibbonButtonGroupItem.PerformClick()
            box.Select(1, 2)
            form.ItalicRibbonButtonGroupItem.PerformClick()
            Assert.Equal("B BI I -", Styles(box))
            box.Select(0, 4)
            ' The selection from a to d is only partly bold, so Bold turns bold on for all four
            ' and keeps the italics.
            form.BoldRibbonButtonGroupItem.PerformClick()
            Assert.Equal("B BI BI B", Styles(box))
            box.Select(0, 4)
            ' Now all four are bold, so Bold turns it off for all of them, again keeping italic on
            ' b and c.
            form.BoldRibbonButtonGroupItem.PerformClick()
            Assert.Equal("- I I -", Styles(box))
        End Using
    End Sub

    <Fact>
    Public Sub Fault_CaseMenuKeepsSpacingAndLeavesEmptySelections()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            box.Text = "the cat  sat "
            box.Select(0, 13)
            ' Title case keeps the double space and the trailing space.
            form.TitleCaseRibbonMenuTopLevelItem.PerformClick()
            Assert.Equal("The Cat  Sat ", box.Text)
            ' Every case entry is clicked with an empty selection at index 4; none of them may
            ' change the text.
            For Each item As ToolStripItem In form.CaseRibbonDropDownButton.MenuItems
                box.Select(4, 0)
                item.PerformClick()
            Next
            Assert.Equal("The Cat  Sat ", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Fault_EditingButtonsAtTheEdges()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            Clipboard.SetText("x")
            box.Text = "abc"
            ' Nothing to undo, the caret at the end: nothing changes.
            form.UndoRibbonButton.PerformClick()
            box.Select(3, 0)
            ' At the end of the text there is no next character for Delete to remove.
            form.DeleteRibbonButtonGroupItem.PerformClick()
            Assert.Equal("abc", box.Text)
            box.Select(0, 2)
            ' With a selection, Delete removes it: "ab" goes and "c" stays.
            form.DeleteRibbonButtonGroupItem.PerformClick()
            Assert.Equal("c", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Fault_CopyEnablesPaste()
        Using form As TestForm = Started()
            Dim box As RichTextBoxAdvanced = form.ContentBox
            Clipboard.Clear()
            box.Text = "abc"
            Assert.False(form.PasteRibbonButton.Enabled)
            box.Select(0, 1)
            ' Copying puts text on the clipboard, and Paste must become enabled straight away,
            ' with no change of focus.
            form.CopyRibbonButtonGroupItem.PerformClick()
            Assert.True(form.PasteRibbonButton.Enabled)
        End Using
    End Sub
End Class
