Imports PureComponents.Navigator

Public Class StartTests
    <Fact>
    Public Sub StartShowsRibbonAndNewDocument()
        Using form As TestForm = Started()
            Assert.Equal({"Home", "Help"}, {form.HomeRibbonTab.Text, form.HelpRibbonTab.Text})
            ' A new document has exactly one section, with its first page selected and shown in
            ' the editor.
            Assert.Equal(1, form.Navigator1.Groups.Count)
            Assert.Equal("New Section", form.Navigator1.SelectedGroup.Text)
            Assert.Equal("New Node", form.Navigator1.SelectedNode.Text)
            Assert.True(form.ContentBox.Visible)
            ' The form takes its starting size from the saved MainFormSize setting.
            Assert.Equal(WriterPadFree.My.MySettings.Default.MainFormSize, form.Size)
        End Using
    End Sub
End Class
