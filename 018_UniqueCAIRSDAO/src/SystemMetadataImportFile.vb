''' <summary>
''' Handles imported metadata files through DAOBase, configured with a schema, an insert/update
''' display and a display list class but no list display name. It adds one custom action key,
''' "SystemMetadataImportFile.LIST.FileHistory", which lists with the file-history display class
''' instead of the configured list class. Every other key falls through to the base handling.
''' </summary>
Public Class SystemMetadataImportFile : Inherits DAOBase


#Region " Settings "
	Shared m_actionClass As Common.Actions.SystemMetadataImportFile

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.SystemMetadataImportFile
		Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Imported Metadata Files")
		helper.SourceSchema = New Common.Schema.SystemMetadataImportFile
		helper.Displays.InsertUpdate = "SystemMetadataImportFile.InsertUpdate"
		helper.Displays.ListClass = New Common.Display.Keys.SystemMetadataImportFile.DisplayList

		Return helper
	End Function

#End Region

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "SystemMetadataImportFile.LIST.FileHistory"
				DoList(p_modelState, New Common.Display.Keys.SystemMetadataFileHistory.DisplayList, True)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub
End Class
