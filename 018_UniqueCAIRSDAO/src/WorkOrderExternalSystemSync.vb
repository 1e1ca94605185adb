' Defines three DAOBase classes for external system sync: the sync record itself, its field map
' and its field defaults. Each is configured from a matching Common.Actions class. The sync DAO
' adds one custom key, which asks APIUtil for a client and returns its field names in the model
' state under ReturnValue. The field map and field default DAOs force allowAnyChange to True on
' update. The field map also strips underscores from the column names of list and insert-begin
' results after the base has produced them.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class WorkOrderExternalSystemSync
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' This field is Shared, so every Settings call replaces it, and all instances see the action
    ''' class from the most recent construction.
    ''' </summary>
    Shared m_actionClass As Common.Actions.WorkOrderExternalSystemSync
    Private Shared Function Settings() As DAOBaseHelper
        ' The action class is created first because the helper constructor and the ListClass
        ' setting both draw on it.
        m_actionClass = New Common.Actions.WorkOrderExternalSystemSync
        Dim help As New DAOBaseHelper(m_actionClass, "Orders and Troubles External System Sync")

        help.SourceSchema = New WorkOrderExternalSystemSyncMain
        help.Displays.InsertUpdate = "WorkOrderExternalSystemSync.InsertUpdate"
        help.Displays.ListClass = m_actionClass.DisplayList
        Return help
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            ' This key answers with the external system's field names rather than with a DataSet.
            Case "WorkOrderExternalSystemSync.LIST.ExternalFields"
                DoListExternalFields(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Public Sub RunSync()

    End Sub

    Private Sub DoListExternalFields(ByVal p_modelState As ModelState)
        ' GetAPI returns Nothing for any type other than Remedy, so an empty field list is
        ' returned for those types.
        Dim api As DAO.WorkOrderExternalSystem.API = DAO.WorkOrderExternalSystem.APIUtil.GetAPI(p_modelState)
        Dim fields As IEnumerable(Of String)
        If api Is Nothing Then
            fields = New List(Of String)()
        Else
            fields = api.GetFields()
        End If

        ' Callers read the field list from ReturnValue, and it is empty when GetAPI finds no
        ' client.
        p_modelState.HashTable("ReturnValue") = fields
    End Sub
End Class

Public Class WorkOrderExternalSystemSyncFieldMap
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Shared m_actionClass As Common.Actions.WorkOrderExternalSystemSyncFieldMap
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.WorkOrderExternalSystemSyncFieldMap
        Dim help As New DAOBaseHelper(m_actionClass, "Orders and Troubles External System Sync Field Map")

        help.SourceSchema = New Common.Schema.WorkOrderExternalSystemSyncFieldMap
        help.Displays.InsertUpdate = "WorkOrderExternalSystemSyncFieldMap.InsertUpdate"
        help.Displays.ListClass = m_actionClass.DisplayList
        Return help
    End Function
    Protected Overrides Sub DoUpdate_UpdateData(p_modelState As ModelState, allowAnyChange As Boolean)
        ' Ignores the caller's flag and always passes True to the base update.
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

    Protected Overrides Sub DoList(p_modelState As ModelState)
        MyBase.DoList(p_modelState)
        ' Runs after the base list so that the DataSet it placed in the model state already
        ' exists; underscores are then removed from that result's column names.
        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(p_modelState.GetValueFromHash(Of DataSet)("DataSet"))
    End Sub

    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)
        ' Like DoList, this relies on the base insert-begin having stored the DataSet first.
        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(p_modelState.GetValueFromHash(Of DataSet)("DataSet"))
    End Sub
End Class

Public Class WorkOrderExternalSystemSyncFieldDefault
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Shared m_actionClass As Common.Actions.WorkOrderExternalSystemSyncFieldDefault
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.WorkOrderExternalSystemSyncFieldDefault
        Dim help As New DAOBaseHelper(m_actionClass, "Orders and Troubles External System Sync Field Default")

        help.SourceSchema = New Common.Schema.WorkOrderExternalSystemSyncFieldDefault
        help.Displays.InsertUpdate = "WorkOrderExternalSystemSyncFieldDefault.InsertUpdate"
        help.Displays.ListClass = m_actionClass.DisplayList
        ' The parent GUID field comes from the display list definition, which keeps the DAO's
        ' parent filter aligned with the list.
        help.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        Return help
    End Function

    Protected Overrides Sub DoUpdate_UpdateData(p_modelState As ModelState, allowAnyChange As Boolean)
        ' As in the field map DAO, the base update always receives True regardless of the passed
        ' flag.
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

End Class
