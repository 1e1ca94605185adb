''' <summary>
''' DAOBase handles all metadata history work; Settings only supplies the action class, caption,
''' SystemMetadataHistory schema, insert/update and list display names and the display list class,
''' and it replaces the shared action field each time an instance is built.
''' </summary>
Public Class SystemMetadataHistory : Inherits DAOBase


#Region " Settings "
	Shared m_actionClass As Common.Actions.SystemMetadataHistory

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.SystemMetadataHistory
		Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Metadata History")
		helper.SourceSchema = New Common.Schema.SystemMetadataHistory
		helper.Displays.InsertUpdate = "SystemMetadataHistory.InsertUpdate"
		helper.Displays.ListClass = New Common.Display.Keys.SystemMetadataHistory.DisplayList
		helper.Displays.List = "SystemMetadataHistory.List"

		Return helper
	End Function

#End Region

	Public Sub New()
		MyBase.New(Settings())
	End Sub

End Class
