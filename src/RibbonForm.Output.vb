Imports System.Drawing.Printing
Imports PureComponents.Navigator

Partial Public Class RibbonForm

    ''' <summary>
    ''' Builds a fresh RichTextBoxAdvanced holding one page, one section or the whole document, and
    ''' then saves it to a file or prints it; import goes the other way, into ContentBox.
    ''' BuildContent first stores the open page, so the stored records it reads back include edits
    ''' not yet saved. A print job keeps its built box in _printBox from BeginPrint through every
    ''' PrintPage, with _printFrom marking the next character to print. The options dialog sets
    ''' fields that later builds read, such as _includeHeaders.
    ''' </summary>
    Private _printBox As RichTextBoxAdvanced

#Region "Import and Export"
    ''' <summary>
    ''' Loads an RTF or text file into the current page's editor.
    ''' </summary>
    Private Sub ImportContent()
        Dim fileName As String = AskFileName(OpenFileDialog1, _exportFilter, 1)
        ' An empty name ends the import with nothing loaded or flagged.
        If fileName = "" Then Return
        ' The extension is compared lower-cased, so ".RTF" loads as rich text, while any other
        ' extension, or none, loads as plain text.
        If IO.Path.GetExtension(fileName).ToLower() = ".rtf" Then
            ContentBox.LoadFile(fileName, RichTextBoxStreamType.RichText)
        Else
            ContentBox.LoadFile(fileName, RichTextBoxStreamType.PlainText)
        End If
        ' An RTF load raises no TextChanged under Mono, so the changed flags are set here.
        _contentChanged = True
        _nodeChanged = True
        SetChanged(True)
    End Sub

    Private Sub ExportNodeContent(ByVal oNode As Node)
        SaveContent(BuildContent(Nothing, oNode), 1)
    End Sub

    Private Sub SaveGroupContentAsRtf(ByVal oGroup As Group)
        SaveContent(BuildContent(New Group() {oGroup}, Nothing), 1)
    End Sub

    Private Sub SaveDocumentAsRtf()
        SaveContent(BuildContent(Navigator1.Groups, Nothing), 1)
    End Sub

    Private Sub SaveDocumentAsText()
        SaveContent(BuildContent(Navigator1.Groups, Nothing), 2)
    End Sub

    ''' <summary>
    ''' Writes the box to a file the user names, as RTF or plain text by the chosen filter.
    ''' </summary>
    Private Sub SaveContent(ByVal box As RichTextBox, ByVal filterIndex As Integer)
        Dim fileName As String = AskFileName(SaveFileDialog1, _exportFilter, filterIndex)
        If fileName = "" Then Return
        ' The format follows the dialog's FilterIndex once it closes, not the filterIndex
        ' argument: 2 writes plain text, any other value writes RTF.
        box.SaveFile(fileName, If(SaveFileDialog1.FilterIndex = 2, RichTextBoxStreamType.PlainText, RichTextBoxStreamType.RichText))
    End Sub

    ''' <summary>
    ''' The text of one page, or of the sections' pages in order, each led by its caption when
    ''' headers are included.
    ''' </summary>
    Private Function BuildContent(ByVal groups As IEnumerable, ByVal oNode As Node) As RichTextBoxAdvanced
        ' AppendNode reads each page from its stored record through GetNodeContent, not from the
        ' editor, so pending edits of the open page must be stored first.
        SaveNode(Navigator1.SelectedNode)
        Dim box As New RichTextBoxAdvanced()
        ' Sharing the editor's font makes the bold captions from AppendHeader and the plain text
        ' match the editor.
        box.Font = ContentBox.Font
        ' A given page wins: it is output alone, without its child pages or a section caption, and
        ' groups is then not read.
        If oNode IsNot Nothing Then
            AppendNode(box, oNode, False)
        Else
            For Each oGroup As Group In groups
                AppendHeader(box, oGroup.Text)
                For Each child As Node In oGroup.Nodes
                    ' Recursion gives depth-first order, so each page's children follow it before
                    ' its next sibling.
                    AppendNode(box, child, True)
                Next
            Next
        End If
        Return box
    End Function

    Private Sub AppendNode(ByVal box As RichTextBox, ByVal oNode As Node, ByVal withChildren As Boolean)
        AppendHeader(box, oNode.Text)
        ' Missing content becomes "", so the page still adds its caption and a line end.
        Dim content As String = If(GetNodeContent(oNode), "")
        box.Select(box.TextLength, 0)
        ' Content holding the RTF header marker is inserted with its formatting; anything else
        ' goes in as plain text.
        If content.Contains("\rtf1") Then
            box.SelectedRtf = content
        Else
            box.SelectedText = content
        End If
        ' Each page ends its own line. A line end that closes inserted RTF is typed again: Mono
        ' writes it out as a paragraph only then.
        If box.TextLength > 0 Then
            Dim ended As Boolean = box.Text.EndsWith(vbLf)
            ' Example: text "ab" plus a line feed has length 3, so position 2, length 1 is
            ' selected and replaced by a line feed; text "ab" gets a line feed inserted at
            ' position 2.
            box.Select(If(ended, box.TextLength - 1, box.TextLength), If(ended, 1, 0))
            box.SelectedText = vbLf
        End If
        If withChildren Then
            For Each child As Node In oNode.Nodes
                AppendNode(box, child, True)
            Next
        End If
    End Sub

    Private Sub AppendHeader(ByVal box As RichTextBox, ByVal caption As String)
        ' With headers off, no caption and no blank line are written.
        If Not _includeHeaders Then Return
        box.Select(box.TextLength, 0)
        box.SelectionFont = New Font(box.Font, FontStyle.Bold)
        box.SelectedText = caption & vbLf
        ' Resetting to the box font keeps the text appended after the caption regular.
        box.SelectionFont = box.Font
    End Sub
#End Region

#Region "Printing"
    ' PrintDocument1 prints the document, PrintGroup1 the clicked section and PrintNode1 the selected page.
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint, PrintGroup1.BeginPrint, PrintNode1.BeginPrint
        ' Each print job restarts at the first character.
        _printFrom = 0
        If sender Is PrintNode1 Then
            ' A printed page goes out without its child pages, as with export.
            _printBox = BuildContent(Nothing, Navigator1.SelectedNode)
        ElseIf sender Is PrintGroup1 Then
            _printBox = BuildContent(New Group() {_clickedGroup}, Nothing)
        Else
            _printBox = BuildContent(Navigator1.Groups, Nothing)
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage, PrintGroup1.PrintPage, PrintNode1.PrintPage
        ' Print returns the first character that did not fit, at least one past the start.
        ' Example: 1000 characters with 600 fitting gives 600, so a second page prints 600 to 999.
        _printFrom = _printBox.Print(_printFrom, _printBox.TextLength, e)
        e.HasMorePages = _printFrom < _printBox.TextLength
    End Sub
#End Region

#Region "Options"
    ''' <summary>
    ''' Shows the options; OK applies them at once.
    ''' </summary>
    Private Sub ShowOptionsDialog()
        Using dialog As New Form()
            dialog.Text = "Options"
            dialog.FormBorderStyle = FormBorderStyle.FixedDialog
            dialog.StartPosition = FormStartPosition.CenterParent
            dialog.MinimizeBox = False
            dialog.MaximizeBox = False
            dialog.ClientSize = New Size(300, 175)
            Dim style As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
            ' The combo index and the enum value are converted both ways, here and on OK.
            style.Items.AddRange([Enum].GetNames(GetType(NavStyle)))
            style.SelectedIndex = CInt(_navStyle)
            Dim theme As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
            theme.Items.AddRange([Enum].GetNames(GetType(NavigatorTheme)))
            theme.SelectedIndex = CInt(_navTheme)
            Dim headers As New CheckBox With {.Checked = _includeHeaders}
            ' Math.Max keeps the shown value at or above the Minimum: a stored 0 shows as 1, and
            ' OK then stores 1.
            Dim spacing As New NumericUpDown With {.Minimum = 1, .Maximum = 200, .Value = Math.Max(1, _textIndent)}
            Dim labels() As String = {"Navigator style", "Navigator theme", "Include headers", "Text spacing"}
            Dim fields() As Control = {style, theme, headers, spacing}
            For index As Integer = 0 To 3
                ' Rows stand 30 pixels apart; each label sits 3 pixels below its field's top to
                ' line up with the field's text.
                dialog.Controls.Add(New Label With {.Text = labels(index), .Location = New Point(10, 13 + index * 30), .AutoSize = True})
                fields(index).SetBounds(130, 10 + index * 30, 160, 22)
                dialog.Controls.Add(fields(index))
            Next
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(130, 140)}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(215, 140)}
            dialog.Controls.AddRange(New Control() {ok, cancel})
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel
            ' Any result but OK returns before the controls are read, so no setting changes.
            If ShowModalDialog(dialog) <> DialogResult.OK Then Return
            _navStyle = CType(style.SelectedIndex, NavStyle)
            ' Style and theme apply to the navigator at once, while the headers and spacing values
            ' are only stored for later use.
            ApplyNavigatorStyle(_navStyle)
            _navTheme = CType(theme.SelectedIndex, NavigatorTheme)
            Navigator1.Theme = _navTheme
            _includeHeaders = headers.Checked
            _textIndent = CInt(spacing.Value)
        End Using
    End Sub
#End Region

End Class
