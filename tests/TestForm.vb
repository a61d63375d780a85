''' <summary>
''' The program's form, started as Sub Main starts it, whose dialogs and questions take their
''' answers from Answers instead of opening a window: a file name for a file dialog, an
''' Action(Of Form) that fills a form, Nothing for Cancel, a String for an input box and a
''' DialogResult for the save question.
''' </summary>
Public Class TestForm
    Inherits RibbonForm

    Public ReadOnly Answers As New Queue(Of Object)

    Protected Overrides Function ShowModalDialog(ByVal dialog As Object) As DialogResult
        Dim answer As Object = Answers.Dequeue()
        If answer Is Nothing Then Return DialogResult.Cancel
        If TypeOf answer Is Action(Of Form) Then
            DirectCast(answer, Action(Of Form))(DirectCast(dialog, Form))
        Else
            dialog.FileName = answer
        End If
        Return DialogResult.OK
    End Function

    Protected Overrides Function AskText(ByVal prompt As String, ByVal title As String, ByVal text As String) As String
        Return CStr(Answers.Dequeue())
    End Function

    Protected Overrides Function AskToSave() As DialogResult
        Return CType(Answers.Dequeue(), DialogResult)
    End Function
End Class

Public Module Helpers
    ''' <summary>
    ''' Each test runs in a folder of its own, which also keeps the runner's relative arguments
    ''' from naming files that the form would open as documents.
    ''' </summary>
    Public Function Started() As TestForm
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
        Dim form As New TestForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function TempFile(ByVal name As String) As String
        Return Path.Combine(Directory.GetCurrentDirectory(), name)
    End Function

    ''' <summary>
    ''' The captions of a document's sections, each followed by its pages' captions, as stored.
    ''' </summary>
    Public Function Outline(ByVal doc As DocumentData) As String
        Dim parts As New List(Of String)
        For Each groupId As Integer In doc.GroupIds()
            parts.Add(New GroupData(doc, groupId).Caption & ":" & NodeCaptions(doc, groupId, -1))
        Next
        Return String.Join(" ", parts)
    End Function

    Private Function NodeCaptions(ByVal doc As DocumentData, ByVal groupId As Integer, ByVal parentId As Integer) As String
        Dim parts As New List(Of String)
        For Each nodeId As Integer In doc.NodeIds(groupId, parentId)
            Dim children As String = NodeCaptions(doc, groupId, nodeId)
            parts.Add(New NodeData(doc, nodeId).Caption & If(children = "", "", "(" & children & ")"))
        Next
        Return String.Join(",", parts)
    End Function
End Module
