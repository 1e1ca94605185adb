''' <summary>
''' Configures the generic data access for template call types: the constructor builds its settings
''' from the call type action class and schema, and no method is overridden, so all behaviour comes
''' from DAOBase.
''' </summary>
Public Class VendorMediaImportTemplateCallTypes
   Inherits DAOBase

   Private Shared m_actionClass As Common.Actions.VendorMediaImportTemplateCallTypes

   Public Sub New()
      MyBase.New(Settings())
   End Sub

   Private Shared Function Settings() As DAOBase.DAOBaseHelper

      m_actionClass = New Common.Actions.VendorMediaImportTemplateCallTypes
      Settings = New DAOBase.DAOBaseHelper(m_actionClass, "Vendor Media Import Template Call Types")
      Settings.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
      Settings.SourceSchema = New Common.Schema.VendorMediaImportTemplateCallType
      Settings.Displays.InsertUpdate = "VendorMediaImportTemplateCallTypes.InsertUpdate"
      Settings.Displays.ListClass = m_actionClass.DisplayList

   End Function


End Class
