''' <summary>
''' Shows the program's name, version, copyright and description from the assembly.
''' </summary>
Public Class AboutBox1
    Inherits Form

    Public Sub New()
        ' Every text shown comes from the attributes of the assembly that holds this form.
        Dim info As New ApplicationServices.AssemblyInfo(GetType(AboutBox1).Assembly)
        Text = "About " & info.Title
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(360, 170)
        Dim lines() As String = {info.ProductName, "Version " & info.Version.ToString(), info.Copyright, info.Description}
        For index As Integer = 0 To lines.Length - 1
            ' Labels sit 25 pixels apart from y = 15, so the four lines land at 15, 40, 65 and 90,
            ' above the button at 135.
            Controls.Add(New Label With {.Text = lines(index), .Location = New Point(15, 15 + index * 25), .Size = New Size(330, 20)})
        Next
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(270, 135)}
        Controls.Add(ok)
        AcceptButton = ok
        ' With OK as both accept and cancel button, Enter and Escape both close the dialog with
        ' DialogResult.OK.
        CancelButton = ok
    End Sub
End Class
