' Provides list-only data access over the work order activity view. It follows the activity DAO's
' settings pattern but reads from the view schema, handles only the LIST key itself and passes
' every other key to DAOBase.
Imports Unique.CAIRS.Common

Public Class WorkOrderActivityView
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Overloads Shared Function GetSettings() As DAOBase.DAOBaseHelper
        Dim help As DAOBase.DAOBaseHelper = New DAOBase.DAOBaseHelper("WorkOrderActivityView", DAOBase.DAOBaseHelper.Options.ExcludeAllActions)
        help.SourceSchema = New Schema.View.WorkOrderActivityView
        ' The parent and sort field names come from the table schema's Fields enum rather than the
        ' view's, and ToString yields the strings OrderGUID and Activity_Date.
        help.ParentGuidFieldName = Schema.WorkOrderActivity.Fields.OrderGUID.ToString
        help.PrimarySortField = Schema.WorkOrderActivity.Fields.Activity_Date.ToString
        help.Displays.InsertUpdate = "WorkOrderActivity.List"
        help.Displays.List = "WorkOrderActivityView.List"

        Return help
    End Function

    '--------------------------------------------------------------
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "WorkOrderActivityView.LIST"
                MyBase.DoList(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    '--------------------------------------------------------------------------------------------
    Protected Overrides Function DoList_OrderByClause() As String
        ' Builds the same text as the activity DAO, for example " ORDER BY Activity_Date ASC "
        ' when no secondary sort field is set.
        If m_settings.PrimarySortField <> String.Empty Then
            Dim sortClause As String = m_settings.PrimarySortField
            If m_settings.SecondarySortField <> String.Empty Then
                sortClause &= "," & m_settings.SecondarySortField
            End If
            Return (" ORDER BY " & sortClause & " ASC ")
        Else
            Return String.Empty
        End If
    End Function
End Class
