' Data-access class for resource manager records, configured with site association. Unlike most of
' its sibling classes, it names each standard action key itself instead of supplying an action
' class. Two extra keys, one that lists and one that updates the subscribers a resource manager
' manages, are routed to a TCOMain command object. That object does the work with the current
' user's privileges and the resource manager identity GUID field of the subscriber–manager
' association view. Any other key goes to the base class.
Imports Unique
Imports Unique.Utilities
Imports System.Data.OracleClient
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Display.Properties
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces

Public Class ResourceManager
    Inherits DAOBase


    Public Sub New()
        MyBase.New(ResourceManagerSettings())
    End Sub

    Private Shared Function ResourceManagerSettings() As DAOBaseHelper
        ' The IncludeSiteAssociation option is set here. Every action key below uses the
        ' "ResourceManager." prefix, which the custom keys in ManageCustomActionKey also use.
        Dim m_settings As New DAOBaseHelper("Resource Manager", _
            DAOBaseHelper.Options.IncludeSiteAssociation)

        m_settings.PrimarySortField = ResourceManagerMain.Fields.Resource_Manager.ToString
        m_settings.SourceSchema = New ResourceManagerMain
        m_settings.Actions.InsertBeginKey = "ResourceManager.INSERT.BEGIN"
        m_settings.Actions.InsertKey = "ResourceManager.INSERT"
        m_settings.Actions.DeleteKey = "ResourceManager.DELETE"
        m_settings.Actions.SelectKey = "ResourceManager.SELECT"
        m_settings.Actions.UpdateKey = "ResourceManager.UPDATE"
        m_settings.Actions.ListKey = "ResourceManager.LIST"


        m_settings.Displays.InsertUpdate = "ResourceManager.InsertUpdate"
        m_settings.Displays.List = "ResourceManager.List"

        Return m_settings

    End Function

    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "ResourceManager.LIST.Managers"
                ListManagingSubscribers(p_modelState)
            Case "ResourceManager.UPDATE.Managers"
                UpdateManagingSubscribers(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub ListManagingSubscribers(p_modelState As ModelState)
        ' Listing reuses TCOMain's routine. Only the association field passed in makes the result
        ' specific to resource managers.
        Dim cmd As New TCOMain
        cmd.ListManagingSubscribers_DoList( _
            p_modelState, Me.m_UserPrivs, _
            Unique.CAIRS.Common.Schema.View.SubscriberManagerAssocList.AdditionalFields.ResourceManagerIdentityGUID)
    End Sub

    Private Sub UpdateManagingSubscribers(p_modelState As ModelState)

        Dim command As New TCOMain
        ' The same TCOMain update routine is reused here. The RMSubscribers instance and the
        ' resource manager identity GUID field are the arguments specific to this class.
        Dim manager As New RMSubscribers

        command.UpdateManagingSubscribers_DoUpdate( _
            p_modelState, Me.m_UserPrivs, manager, _
            Schema.View.SubscriberManagerAssocList.AdditionalFields.ResourceManagerIdentityGUID)

    End Sub

End Class
