Imports Microsoft.Win32

''' <summary>
''' The user's list of recently used files, newest first, kept in the registry under
''' HKEY_CURRENT_USER\Software\{name}\MRU.
''' </summary>
Public Class MruManager
    Private Const MaxFiles As Integer = 10
    Private _keyName As String
    Private _mruList As New List(Of String)

    Public ReadOnly Property MruList() As List(Of String)
        Get
            Return _mruList
        End Get
    End Property

    Public Sub Initialize(ByVal name As String)
        _keyName = "Software\" & name & "\MRU"
        _mruList.Clear()
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(_keyName)
            If key Is Nothing Then Return
            For index As Integer = 0 To MaxFiles - 1
                Dim fileName As String = TryCast(key.GetValue("File" & index.ToString()), String)
                If Not String.IsNullOrEmpty(fileName) Then _mruList.Add(fileName)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Puts the file at the top of the list, dropping the oldest beyond the maximum.
    ''' </summary>
    Public Sub Add(ByVal fileName As String)
        Remove(fileName)
        _mruList.Insert(0, fileName)
        If _mruList.Count > MaxFiles Then _mruList.RemoveAt(MaxFiles)
    End Sub

    Public Sub Remove(ByVal fileName As String)
        _mruList.RemoveAll(Function(f) String.Equals(f, fileName, StringComparison.OrdinalIgnoreCase))
    End Sub

    Public Sub Save()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(_keyName)
            For index As Integer = 0 To MaxFiles - 1
                If index < _mruList.Count Then
                    key.SetValue("File" & index.ToString(), _mruList(index))
                Else
                    key.DeleteValue("File" & index.ToString(), False)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The path shortened to maxLength characters, keeping its root and file name, e.g. C:\...\Notes.wxd.
    ''' </summary>
    Public Shared Function GetDisplayName(ByVal fileName As String, ByVal maxLength As Integer) As String
        If fileName.Length <= maxLength Then Return fileName
        Dim name As String = IO.Path.GetFileName(fileName)
        Dim root As String = IO.Path.GetPathRoot(fileName)
        If root.Length + 4 + name.Length > maxLength Then Return "..." & name.Substring(Math.Max(0, name.Length - maxLength + 3))
        Return root & "..." & IO.Path.DirectorySeparatorChar & name
    End Function
End Class
