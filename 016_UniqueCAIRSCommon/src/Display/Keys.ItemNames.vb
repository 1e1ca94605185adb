Namespace Display
''' <summary>
''' The item part of a display key, which follows the display class name and the delimiter:
''' "SwitchScriptMain" &amp; Keys.Delimiter &amp; ItemNames.List gives "SwitchScriptMain.List".
''' </summary>
Public Class ItemNames
    Public Const List As String = "List"
    Public Const InsertUpdate As String = "InsertUpdate"
End Class

''' <summary>
''' The list item name, as Lists.List.
''' </summary>
Public Class Lists
    Public Const List As String = ItemNames.List
End Class

''' <summary>
''' The insert/update item name, as InsertUpdate.InsertUpdate.
''' </summary>
Public Class InsertUpdate
    Public Const InsertUpdate As String = ItemNames.InsertUpdate
End Class

Partial Public Class Keys
    ''' <summary>
    ''' Separates the display class name from the item name in a display key.
    ''' </summary>
    Public Const Delimiter As String = "."
End Class
End Namespace
