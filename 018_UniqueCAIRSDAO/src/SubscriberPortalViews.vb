' Serves list views for the subscriber portal. DAOBase is configured with the
' PortalInventoryCellPhone view as its schema, and three custom action keys each run the base
' DoList with their own display list key.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Partial Public Class SubscriberPortalViews : Inherits DAOBase
  Private Shared m_actionClass As Common.Actions.SubscriberPortalViews

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.SubscriberPortalViews
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Displays views that are used in Subscriber Portal.") With {
        .SourceSchema = New Common.Schema.View.PortalInventoryCellPhone
      }
    Return statics
  End Function

  ''' <summary>
  ''' Each portal key chooses its display list class and passes True to the base DoList overload.
  ''' Any other key falls through to the base handler.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "SubscriberPortalViews.LIST.PortalCell" : DoList(p_modelState,
       New Common.Display.Keys.SubscriberPortalViews.DisplayListPortalCell, True)
      Case "SubscriberPortalViews.LIST.PortalDSNPhone" : DoList(p_modelState, New Common.Display.Keys.SubscriberPortalViews.DisplayListPortalDSNPhone, True)
      Case "SubscriberPortalViews.LIST.PortalCircuit" : DoList(p_modelState, New Common.Display.Keys.SubscriberPortalViews.DisplayListPortalCircuit, True)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Only delegates to the base list, so plain list requests behave as they do in DAOBase.
  ''' </summary>
  Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
    MyBase.DoList(p_modelState)
  End Sub
End Class
