' Provides data access for portal inventory lists. The constructor gives the base class a helper
' built around a new PortalInventory actions object. Three list action keys are routed to the base
' DoList, each with the display key for cell phones, circuits or DSN phones, and every other key
' goes to the base class.
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Display.Interfaces

Public Class PortalInventory

  Inherits DAOBase

  Public Sub New()
    MyBase.New(Settings)
  End Sub
  ''' <summary>
  ''' Shared by all instances and replaced each time an instance is constructed, because Settings
  ''' runs in every New.
  ''' </summary>
  Private Shared m_actionClass As Common.Actions.PortalInventory

  Private Shared Function Settings() As DAOBaseHelper

    m_actionClass = New Common.Actions.PortalInventory
    Dim returnValue As New DAOBaseHelper(m_actionClass, "Portal Inventory")

    Return returnValue

  End Function
  Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
    Dim actionKey As String = p_modelState.ActionKey

    Select Case actionKey
      Case "PortalInventory.LIST.PortalInventoryCellPhone"
        DoList(p_modelState, New Common.Display.Keys.PortalInventory.DisplayListCellPhone, True)

      Case "PortalInventory.LIST.PortalInventoryCircuitList"
        DoList(p_modelState, New Common.Display.Keys.PortalInventory.DisplayListCircuits, True)

      Case "PortalInventory.LIST.PortalInventoryDSNPhoneList"
        DoList(p_modelState, New Common.Display.Keys.PortalInventory.DisplayDSNPhones, True)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub


End Class
