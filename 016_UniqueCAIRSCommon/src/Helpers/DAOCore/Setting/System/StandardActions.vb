' Static helpers that read one system setting by key and return it as a boolean, string, date or
' integer. Each call creates its own LoadValueByName command inside a Using block, so the command
' is disposed even when the read throws. Overloads without a default return a nullable result or a
' string. Overloads with a default substitute it when no value comes back.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System.General

Namespace Helpers.DAOCore.Setting.System
	Public Class StandardActions
		Public Shared Function GetBooleanSetting(ByVal settingKey As String, ByVal defaultValue As Boolean) As Boolean
			' The default is used only when the nullable lookup yields no value. A stored False
			' still returns False.
			Return GetBooleanSetting(settingKey).GetValueOrDefault(defaultValue)
		End Function

		Public Shared Function GetBooleanSetting(ByVal settingKey As String) As Boolean?
			Using _CommandLoad = New LoadValueByName
				Return _CommandLoad.GetValueAsBoolean(settingKey)
			End Using
		End Function

		Public Shared Function GetSetting(ByVal settingKey As String, ByVal defaultValue As String) As String
			Dim myValue = GetSetting(settingKey)
			' An empty string counts as missing. For example, GetSetting("X", "A") returns "A"
			' when the stored value is "" or Nothing.
			If String.IsNullOrEmpty(myValue) Then myValue = defaultValue
			Return myValue
		End Function

		Public Shared Function GetSetting(ByVal settingKey As String) As String
			Using _CommandLoad = New LoadValueByName
				Return _CommandLoad.GetValue(settingKey)
			End Using
		End Function

		''' <summary>
		''' Unlike the boolean and string overloads, the default is passed to the command, which
		''' decides when to fall back to it.
		''' </summary>
		Public Shared Function GetDateSetting(ByVal settingKey As String, ByVal defaultValue As Date) As Date
			Using _CommandLoad = New LoadValueByName
				Return _CommandLoad.GetValueAsDate(settingKey, defaultValue)
			End Using
		End Function

		Public Shared Function GetDateSetting(ByVal settingKey As String) As Date?
			Using _CommandLoad = New LoadValueByName
				Return _CommandLoad.GetValueAsDate(settingKey)
			End Using
		End Function

		Public Shared Function GetIntegerSetting(ByVal settingKey As String, ByVal defaultValue As Integer) As Integer
			Using _CommandLoad = New LoadValueByName
				Return _CommandLoad.GetValueAsInteger(settingKey, defaultValue)
			End Using
		End Function

		Public Shared Function GetIntegerSetting(ByVal settingKey As String) As Integer?
			Using _CommandLoad = New LoadValueByName
				Return _CommandLoad.GetValueAsInteger(settingKey)
			End Using
		End Function
	End Class
End Namespace
