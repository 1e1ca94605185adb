''' <summary>
''' The ModelState hashtable keys the directory menus use by name (the same literals the twin list
''' frmDirectoryActivePublishedPrimaryOnly writes out): the search group of a list, the data set a
''' list or select returns, a record GUID, a switch's type, and a system setting's name and category.
''' </summary>
Public NotInheritable Class DefaultHashKeys
    Public Const SearchController_SearchGroup As String = Unique.Utilities.ModelState.Key_SearchController_SearchGroup
    Public Const DataSet1 As String = "DataSet"
    Public Const Guid As String = "GUID"
    Public Const SwitchType As String = "SwitchType"
    Public Const SystemSettings_Setting_Name As String = "Setting_Name"
    Public Const SystemSettings_Category As String = "Category"

    Private Sub New()
    End Sub
End Class
