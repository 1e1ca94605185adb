''' <summary>
''' One action shown as a toolbar button: its key, caption, small and large image indexes and state.
''' ActionItemCollection holds these; CAIRSMenu.CreateTools makes a button from each.
''' </summary>
Public Class ActionItem
    Public Property ActionKey As String
    Public Property Text As String
    Public Property ImageIndexSmall As Integer
    Public Property ImageIndexLarge As Integer
    Public Property Enabled As Boolean
    Public Property Visible As Boolean
End Class
