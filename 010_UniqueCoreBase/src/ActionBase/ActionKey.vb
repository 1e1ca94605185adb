Namespace ActionBase
''' <summary>
''' Key parts for C# action classes: ClassName + ActionKey.List gives "ClassName.LIST";
''' ClassName + ActionKey.List + ActionKey.Summary gives "ClassName.LIST.Summary".
''' </summary>
Public Class ActionKey
    Public Const Insert As String = ActionDelim & ActionInsert
    Public Const InsertBegin As String = ActionDelim & ActionInsertBegin
    Public Const Update As String = ActionDelim & ActionUpdate
    Public Const Delete As String = ActionDelim & ActionDelete
    Public Const List As String = ActionDelim & ActionList
    Public Const [Select] As String = ActionDelim & ActionSelect
    Public Const Summary As String = ActionDelim & "Summary"
End Class
End Namespace
