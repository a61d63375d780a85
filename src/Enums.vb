''' <summary>
''' What a load or save of the document does.
''' </summary>
Public Enum FileAction
    [New]
    Open
    Template
    Update
    Save
    SaveAs
End Enum

''' <summary>
''' The looks the navigator can take (see ApplyNavigatorStyle).
''' </summary>
Public Enum NavStyle
    [Default]
    Classic
End Enum
