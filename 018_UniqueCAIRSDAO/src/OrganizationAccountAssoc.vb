' Handles the links between organizations and billing accounts. The constructor builds the base
' configuration through Settings. Listing and updating are passed to DAOAccountAssoc, each with a
' new BillingAccountOrgAssoc schema. A separate search-list action key shows the same list through
' a different display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Workflow
Imports Unique.Utilities

Public Class OrganizationAccountAssoc : Inherits DAOBase
  ''' <summary>
  ''' Shared by all instances and replaced each time an instance is constructed.
  ''' ManageCustomActionKey reads its keys and displays.
  ''' </summary>
  Private Shared m_actionClass As CAIRS.Common.Actions.OrganizationAccountAssoc


  Public Sub New()
    MyBase.New(Settings)
  End Sub


  Private Shared Function Settings() As DAOBaseHelper
    ' Settings must assign the field here because the base constructor needs the displays.
    m_actionClass = New CAIRS.Common.Actions.OrganizationAccountAssoc
    Dim daoSettings As New DAOBaseHelper(m_actionClass, "Organization Related Accounts")
    daoSettings.SourceSchema = New CAIRS.Common.Schema.BillingAccountOrgAssoc
    daoSettings.Displays.ListClass = m_actionClass.DisplayList
    Return daoSettings
  End Function


  Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
    With p_modelState
      Select Case .ActionKey
        ' This key uses DisplayListSearch instead of the default list display. Any other key falls
        ' through to the base handling.
        Case m_actionClass.ListSearchAccountKey
          DoList(p_modelState, m_actionClass.DisplayListSearch, True)
        Case Else : MyBase.ManageCustomActionKey(p_modelState)
      End Select
    End With
  End Sub


  Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
    Dim dao As New DAOAccountAssoc

    dao.DoList(p_modelState, New Common.Schema.BillingAccountOrgAssoc)
  End Sub


  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    Dim dao As New DAOAccountAssoc

    dao.DoUpdate(p_modelState, New Common.Schema.BillingAccountOrgAssoc)
  End Sub


End Class
