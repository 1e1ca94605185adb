''' <summary>
''' Configures the data-access object for equipment and service pricing history as a child list. The
''' list display key supplies the parent GUID field name and also serves as the list display. Each
''' construction replaces the shared action instance.
''' </summary>
Public Class EquipmentServicePricingHistory
  Inherits DAOBase


  Private Shared m_actionClass As Common.Actions.EquipmentServicePricingHistory

#Region "Sub New And Settings"
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.EquipmentServicePricingHistory()
    Dim h As New DAOBaseHelper(m_actionClass, "Pricing History of Equipment/Service")
    Dim displayItem As New Common.Display.Keys.EquipmentServicePricingHistory.DisplayList()
    h.ParentGuidFieldName = displayItem.ParentGUIDFieldName
    h.SourceSchema = New Common.Schema.EquipmentServicePricingHistory
    h.Displays.InsertUpdate = "EquipmentServicePricingHistory.InsertUpdate"
    h.Displays.ListClass = displayItem
    Return h
  End Function

#End Region

End Class
