Partial Public Class RibbonForm

#Region "Editor Methods"
    Private Sub SetDefaultUnitFont()
        ContentBox.Font = New Font(FontFamily.GenericSansSerif, 10.0!, FontStyle.Regular, GraphicsUnit.Point)
    End Sub

    ''' <summary>
    ''' Paste is enabled only while the clipboard holds text or RTF.
    ''' </summary>
    Private Sub ResetPaste()
        PasteRibbonButton.Enabled = Clipboard.ContainsText() OrElse Clipboard.ContainsData(DataFormats.Rtf)
    End Sub

    Private Sub ResetUndoRedo()
        UndoRibbonButton.Enabled = ContentBox.CanUndo
        RedoRibbonButton.Enabled = ContentBox.CanRedo
    End Sub

    ''' <summary>
    ''' Shows on the toggle buttons what the selection has; a selection of mixed fonts leaves them as they are.
    ''' </summary>
    Private Sub SetButtonStateFromSelection()
        Dim font As Font = ContentBox.SelectionFont
        If font IsNot Nothing Then
            BoldRibbonButtonGroupItem.Selected = font.Bold
            ItalicRibbonButtonGroupItem.Selected = font.Italic
            UnderlineRibbonButtonGroupItem.Selected = font.Underline
        End If
        BulletsRibbonButtonGroupItem.Selected = ContentBox.SelectionBullet
    End Sub

    Private Function GetWordCount() As Integer
        Return ContentBox.Text.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    Private Sub ToggleBullets()
        ContentBox.SelectionBullet = Not ContentBox.SelectionBullet
        SetButtonStateFromSelection()
    End Sub
#End Region

End Class
