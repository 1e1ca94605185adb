' Configures data access for public organizations. Settings builds the action object into a shared
' field, sets the schema, the insert/update display and the action's list display, and registers a
' billed-assignment association schema with the organization name as its primary name field.
' ManageCustomActionKey handles the action's list-by-account key by listing with the by-account
' display, and passes every other key to the base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Actions

Public Class PublicOrganization
    Inherits DAOBase
    Private Shared m_actionClass As Actions.PublicOrganization

#Region " Constructor "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Settings "
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.PublicOrganization()
        Dim daoSettings As New DAOBaseHelper(m_actionClass, "Public Organization")

        daoSettings.SourceSchema = New Schema.PublicOrganization()
        daoSettings.Displays.InsertUpdate = Display.Keys.PublicOrganization.InsertUpdate
        daoSettings.Displays.ListClass = m_actionClass.DisplayList

        'Assignment 
        daoSettings.BilledAssignmentAssocSchema = New Schema.BilledAssignmentPublicOrganizationAssoc
        daoSettings.BilledAssignmentPrimaryNameField = Schema.PublicOrganization.Fields.Public_Organization_Name.ToString()

        Return daoSettings
    End Function
#End Region

#Region " Custom Action Keys "

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        With p_modelState

            Select Case p_modelState.ActionKey

                ' The key comes from the shared action instance, which the most recent
                ' construction replaced.
                Case m_actionClass.ListByAccountKey

                    DoList(p_modelState, New Display.Keys.PublicOrganization.DisplayListByAccount, True)

                Case Else

                    MyBase.ManageCustomActionKey(p_modelState)

            End Select

        End With

    End Sub
#End Region

End Class
