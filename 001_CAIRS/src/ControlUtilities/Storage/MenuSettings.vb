' Saves and restores one explorer bar setting, the maximum number of navigation group headers, in
' a local file. Save copies the value from the menu into a new MenuSettings and stores it, and
' Load reads it back and applies it to the menu.
Imports Infragistics.Win.UltraWinExplorerBar

Namespace ControlUtilities.Storage
	''' <summary>
	''' Persists the menu settings in local storage.
	''' </summary>
	Public Class MenuSettings

		Private Const mc_FileName As String = "MenuSettings.json"
#Region " Load "

		Public Shared Sub Load(thisMenu As UltraExplorerBar)
			Dim storage As New GenericLocalStorageUtility(Of MenuSettings)(mc_FileName, True, False)
			Dim savedSetting As MenuSettings = storage.TryLoad()

			' When nothing can be loaded, the menu keeps its current header count.
			If savedSetting Is Nothing Then Return

			thisMenu.NavigationMaxGroupHeaders = savedSetting.MaxGroupHeaders
		End Sub

#End Region
#Region " Save "

		Public Shared Sub Save(thisMenu As UltraExplorerBar)
			Dim setting As New MenuSettings
			Dim settings As Infragistics.Win.UIElementsCollection = thisMenu.NavigationOverflowButtonAreaUIElement.ChildElements

			setting.MaxGroupHeaders = thisMenu.NavigationMaxGroupHeaders
			Dim storage As New GenericLocalStorageUtility(Of MenuSettings)(mc_FileName, True, False)
			storage.Save(setting)
		End Sub

#End Region
#Region " Constructors "

		Public Sub New()
			' A new instance starts at -1, and Save replaces that with the menu's own value before
			' storing.
			MaxGroupHeaders = -1
		End Sub

#End Region
#Region " MaxGroupHeaders "

		''' <summary>
		''' Gets or sets max number of menu group headers
		''' </summary>
		Public Property MaxGroupHeaders As Integer

#End Region
	End Class
End Namespace
