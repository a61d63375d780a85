Imports System.Drawing.Printing

''' <summary>
''' The editor's RichTextBox: toggles font styles over mixed selections and prints its text page by page.
''' </summary>
Public Class RichTextBoxAdvanced
    Inherits RichTextBox

    ''' <summary>
    ''' Switches the style on over the selection, or off when all of it already has it; every
    ''' character keeps its own font and other styles. The change is reported as a change of the text.
    ''' </summary>
    Public Sub ChangeStyle(ByVal style As FontStyle)
        Dim start As Integer = SelectionStart
        Dim length As Integer = SelectionLength
        If length = 0 OrElse SelectionFont IsNot Nothing Then
            Dim font As Font = If(SelectionFont, Me.Font)
            SelectionFont = New Font(font, font.Style Xor style)
            OnTextChanged(EventArgs.Empty)
            Return
        End If
        Dim turnOn As Boolean = False
        For index As Integer = start To start + length - 1
            [Select](index, 1)
            If (SelectionFont.Style And style) = 0 Then turnOn = True
        Next
        For index As Integer = start To start + length - 1
            [Select](index, 1)
            Dim font As Font = SelectionFont
            SelectionFont = New Font(font, If(turnOn, font.Style Or style, font.Style And Not style))
        Next
        [Select](start, length)
        OnTextChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Prints the text from charFrom up to charTo inside the page's margins and returns the
    ''' position of the first character that did not fit.
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
        Dim rest As String = Text.Substring(charFrom, charTo - charFrom)
        Dim charsFitted, linesFilled As Integer
        Using format As New StringFormat(StringFormat.GenericTypographic)
            format.Trimming = StringTrimming.Word
            format.FormatFlags = format.FormatFlags Or StringFormatFlags.LineLimit
            e.Graphics.MeasureString(rest, Font, e.MarginBounds.Size, format, charsFitted, linesFilled)
            e.Graphics.DrawString(rest.Substring(0, charsFitted), Font, Brushes.Black, e.MarginBounds, format)
        End Using
        Return charFrom + Math.Max(charsFitted, 1)
    End Function
End Class
