''' <summary>
''' The open document: its information, its sections (Groups) and its pages (Nodes), kept in a
''' DataSet that is written to one XML file together with its schema (.wxd, or .wxt for a template).
''' </summary>
Public Class DocumentData
    Private _data As DataSet
    Private _fileName As String = ""

    Public Sub New()
        _data = New DataSet("WriterPadDocument")
        _data.Tables.Add("Document").Columns.Add("Title", GetType(String))
        _data.Tables("Document").Rows.Add("Untitled")
        AddTable("Groups", "GroupId", "Caption", "Index")
        AddTable("Nodes", "NodeId", "GroupId", "ParentId", "Index", "Level", "Key", "Caption", "Content")
    End Sub

    Public Sub New(ByVal fileName As String)
        _data = New DataSet()
        _data.ReadXml(fileName, XmlReadMode.ReadSchema)
        _fileName = fileName
    End Sub

    Private Sub AddTable(ByVal name As String, ByVal ParamArray columns() As String)
        Dim table As DataTable = _data.Tables.Add(name)
        For Each column As String In columns
            ' Ids, indexes and levels are numbers; captions, keys and content are text.
            If column.EndsWith("Id") Or column = "Index" Or column = "Level" Then
                table.Columns.Add(column, GetType(Integer))
            Else
                table.Columns.Add(column, GetType(String))
            End If
        Next
        table.PrimaryKey = New DataColumn() {table.Columns(0)}
    End Sub

    Public Property FileName() As String
        Get
            Return _fileName
        End Get
        Set(ByVal value As String)
            _fileName = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return CStr(_data.Tables("Document").Rows(0)("Title"))
        End Get
        Set(ByVal value As String)
            _data.Tables("Document").Rows(0)("Title") = value
        End Set
    End Property

    Public Sub Save(ByVal fileName As String)
        _data.AcceptChanges()
        _data.WriteXml(fileName, XmlWriteMode.WriteSchema)
        _fileName = fileName
    End Sub

    ''' <summary>
    ''' The ids of the sections in their stored order.
    ''' </summary>
    Public Function GroupIds() As List(Of Integer)
        Return SortedIds(_data.Tables("Groups"), "", -1)
    End Function

    ''' <summary>
    ''' The ids of a section's pages directly under parentId (-1 for the top level), in their stored order.
    ''' </summary>
    Public Function NodeIds(ByVal groupId As Integer, ByVal parentId As Integer) As List(Of Integer)
        Dim ids As New List(Of Integer)
        For Each id As Integer In SortedIds(_data.Tables("Nodes"), "ParentId", parentId)
            If CInt(Row("Nodes", id)("GroupId")) = groupId Then ids.Add(id)
        Next
        Return ids
    End Function

    Private Function SortedIds(ByVal table As DataTable, ByVal column As String, ByVal value As Integer) As List(Of Integer)
        Dim rows As New List(Of DataRow)
        For Each r As DataRow In table.Rows
            If column = "" OrElse CInt(r(column)) = value Then rows.Add(r)
        Next
        rows.Sort(Function(a, b) CInt(a("Index")).CompareTo(CInt(b("Index"))))
        Dim ids As New List(Of Integer)
        For Each r As DataRow In rows
            ids.Add(CInt(r(0)))
        Next
        Return ids
    End Function

    Friend Function Row(ByVal table As String, ByVal id As Integer) As DataRow
        Return _data.Tables(table).Rows.Find(id)
    End Function

    ''' <summary>
    ''' Finds the record, adding one under a new id when id is 0 or unknown.
    ''' </summary>
    Friend Function RowForSave(ByVal table As String, ByRef id As Integer) As DataRow
        Dim r As DataRow = Row(table, id)
        If r Is Nothing Then
            If id <= 0 Then
                Dim max As Object = _data.Tables(table).Compute("Max(" & _data.Tables(table).Columns(0).ColumnName & ")", "")
                id = If(IsDBNull(max), 1, CInt(max) + 1)
            End If
            r = _data.Tables(table).NewRow()
            r(0) = id
            _data.Tables(table).Rows.Add(r)
        End If
        Return r
    End Function

    Friend Sub Delete(ByVal table As String, ByVal id As Integer)
        Dim r As DataRow = Row(table, id)
        If r IsNot Nothing Then _data.Tables(table).Rows.Remove(r)
    End Sub

    ' Removes the pages whose column holds id, with every page under them.
    Friend Sub DeleteNodes(ByVal column As String, ByVal id As Integer)
        For Each r As DataRow In _data.Tables("Nodes").Select()
            If r.RowState <> DataRowState.Detached AndAlso CInt(r(column)) = id Then
                Dim nodeId As Integer = CInt(r("NodeId"))
                _data.Tables("Nodes").Rows.Remove(r)
                DeleteNodes("ParentId", nodeId)
            End If
        Next
    End Sub

    Friend Shared Function Text(ByVal r As DataRow, ByVal column As String) As String
        Return If(IsDBNull(r(column)), Nothing, CStr(r(column)))
    End Function
End Class

''' <summary>
''' A stored section.
''' </summary>
Public Class GroupData
    Private _doc As DocumentData
    Public GroupId As Integer
    Public Caption As String
    Public Index As Integer

    Public Sub New(ByVal doc As DocumentData)
        _doc = doc
    End Sub

    Public Sub New(ByVal doc As DocumentData, ByVal id As Integer)
        _doc = doc
        GroupId = id
        Dim r As DataRow = doc.Row("Groups", id)
        If r IsNot Nothing Then
            Caption = DocumentData.Text(r, "Caption")
            Index = CInt(r("Index"))
        End If
    End Sub

    Public Sub Save()
        Dim r As DataRow = _doc.RowForSave("Groups", GroupId)
        r("Caption") = Caption
        r("Index") = Index
    End Sub

    ''' <summary>
    ''' Removes the section with all of its pages.
    ''' </summary>
    Public Sub Delete()
        _doc.Delete("Groups", GroupId)
        _doc.DeleteNodes("GroupId", GroupId)
    End Sub
End Class

''' <summary>
''' A stored page; ParentId is -1 for a page at the top of its section and Content is RTF.
''' </summary>
Public Class NodeData
    Private _doc As DocumentData
    Public NodeId As Integer
    Public GroupId As Integer
    Public ParentId As Integer = -1
    Public Index As Integer
    Public Level As Integer
    Public Key As String
    Public Caption As String
    Public Content As String

    Public Sub New(ByVal doc As DocumentData)
        _doc = doc
    End Sub

    Public Sub New(ByVal doc As DocumentData, ByVal id As Integer)
        _doc = doc
        NodeId = id
        Dim r As DataRow = doc.Row("Nodes", id)
        If r IsNot Nothing Then
            GroupId = CInt(r("GroupId"))
            ParentId = CInt(r("ParentId"))
            Index = CInt(r("Index"))
            Level = CInt(r("Level"))
            Key = DocumentData.Text(r, "Key")
            Caption = DocumentData.Text(r, "Caption")
            Content = DocumentData.Text(r, "Content")
        End If
    End Sub

    Public Sub Save()
        Dim r As DataRow = _doc.RowForSave("Nodes", NodeId)
        r("GroupId") = GroupId
        r("ParentId") = ParentId
        r("Index") = Index
        r("Level") = Level
        r("Key") = Key
        r("Caption") = Caption
        r("Content") = Content
    End Sub

    ''' <summary>
    ''' Removes the page with every page under it.
    ''' </summary>
    Public Sub Delete()
        _doc.Delete("Nodes", NodeId)
        _doc.DeleteNodes("ParentId", NodeId)
    End Sub
End Class
