' Declares read-only string keys for six basic actions: insert, insert-begin, select, delete, list
' and update.
Namespace ActionBase
Public Interface IActionBasic
    ReadOnly Property InsertKey As String
    ReadOnly Property InsertBeginKey As String
    ReadOnly Property SelectKey As String
    ReadOnly Property DeleteKey As String
    ReadOnly Property ListKey As String
    ReadOnly Property UpdateKey As String
End Interface
End Namespace
