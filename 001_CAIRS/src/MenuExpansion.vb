Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.SettingStorage
''' <summary>
''' Per-user override of whether a menu branch starts expanded, stored under the menu item's Key in
''' "MenuExpansion.bin". The built-in Expanded flag is the fallback when the user has stored
''' nothing.
''' </summary>
Public Class MenuExpansion
    ''' <summary>Check if the menuitem is expanded by default on startup/after leaving Cairs for a long time</summary>
    ''' <remarks>Each user can optionally override the setting: If the users overrides it, return the users overriden setting, else return the built-in 'Expanded' flag</remarks>
    Friend Shared Function IsExpanded(ByVal menuItem As Unique.Utilities.Menu.MenuItem) As Boolean
        '*! prepare to use the value as the defaultValue
        Dim _expanded As Boolean = menuItem.Expanded
        ' The built-in flag is passed as the default, so LoadSetting returns it for keys this user
        ' never saved.
        Using storage As ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean) = GetStorage(_expanded)
            _expanded = storage.LoadSetting(GetKey(menuItem))
        End Using
        Return _expanded
    End Function
    ''' <summary>For usage when calling LoadSetting or SaveSetting</summary>
    Private Shared Function GetStorage(ByVal defaultValue As Boolean) As ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)
        Return New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(defaultValue, "MenuExpansion.bin")
    End Function
    ''' <summary>The key when calling LoadSetting or SaveSetting</summary>
    Private Shared Function GetKey(ByVal menuItem As Unique.Utilities.Menu.MenuItem) As String
        Return menuItem.Key
    End Function
    ''' <summary>Saves the expansion value on the individual user level (the default expansion level is read from the Infragistics MenuItem.Expanded value; this way, when Infragistics MenuItem.Expanded changes, we do not have to do a database upgrade: all users will be using the new built-in default value until they have a change to override it for themselves)</summary>
    Public Shared Sub UpdateExpanded(ByVal node As CAIRS.UniqueTreeNode)
        ' A missing node saves nothing.
        If node Is Nothing Then Exit Sub
        UpdateMenuExpanded(node.MenuItem, node.Expanded)
    End Sub
    ''' <summary>Saves the expansion value by menu item: the Infragistics value is used as the default value until the user sets another value</summary>
    Public Shared Sub UpdateMenuExpanded(ByVal menuItem As Unique.Utilities.Menu.MenuItem, ByVal newValue As Boolean)
        Using storage As ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean) = GetStorage(menuItem.Expanded)
            storage.SaveSetting(GetKey(menuItem), newValue)
        End Using
    End Sub

End Class
