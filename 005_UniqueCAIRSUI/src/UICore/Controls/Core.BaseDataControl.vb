' Exposes the status bar's visibility and text as properties that read and write stbInfo directly.
Imports System.ComponentModel

Namespace UICore.Controls
	Public Class CoreBaseDataControl

		''' <summary>
		''' DefaultValue only guides designer serialization; the real initial value comes from
		''' stbInfo.
		''' </summary>
		<DefaultValue(GetType(Boolean), "True")>
		Public Property ShowStatusBar As Boolean
			Get
				Return stbInfo.Visible
			End Get
			Set(value As Boolean)
				stbInfo.Visible = value
			End Set
		End Property

		<DefaultValue("")>
		Public Property StatusBarText As String
			Get
				Return stbInfo.Text
			End Get
			Set(value As String)
				stbInfo.Text = value
			End Set
		End Property

	End Class
End Namespace
