' Data-access class for commanding officer records. The shared Settings function tells the base
' class which action set, schema, sort field and display names to use, and the base class handles
' the standard actions. ManageCustomActionKey handles one extra key, which lists the subscribers a
' commanding officer manages, and passes every other key to the base class.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class CommandingOfficer
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Shared because it runs inside the base constructor call, before the instance exists. Each
    ''' construction builds a new helper and schema.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim m_settings As New DAOBaseHelper(New Actions.CommandingOfficer, "Commanding Officer")
        m_settings.PrimarySortField = Schema.CommandingOfficer.Fields.Commanding_Officer.ToString
        m_settings.SourceSchema = New Schema.CommandingOfficer
        m_settings.Displays.InsertUpdate = "CommandingOfficer.InsertUpdate"
        m_settings.Displays.List = "CommandingOfficer.List"
        Return m_settings
    End Function

    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "CommandingOfficer.LIST.Managed"
                ListManagedSubscribers(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    ''' <summary>
    ''' Subscribers are ordered by last name, then first name, unless the request supplies its own
    ''' order. Only subscribers whose resolved commanding officer is the given GUID are listed.
    ''' </summary>
    Private Overloads Sub ListManagedSubscribers(ByVal p_modelState As ModelState)

        Dim resolvedView As New View.SubCommandingOfficerResolved
        ' The default clause sorts by the resolved view's last name column and then its first name
        ' column. It is handed to the base method as the fallback ordering.
        Dim p_orderByClause As String = MyBase.DoList_OrderByClause(p_modelState, " ORDER BY " & _
            resolvedView.Fn(SubscriberMain.Fields.Last_Name) & "," & _
            resolvedView.Fn(SubscriberMain.Fields.First_Name))
        ' Asks for the resolved commanding officer GUID as an extra column alongside the view's
        ' normal fields.
        Dim additionalFields As String = resolvedView.FnAdditional(View.SubCommandingOfficerResolved.AdditionalFields.CommandingOfficerGuidResolved)

        MyBase.DoList(p_modelState, "Subscribers.List.ListWithCOGuid", additionalFields, p_orderByClause)
    End Sub
End Class
