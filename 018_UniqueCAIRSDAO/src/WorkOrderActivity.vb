' Provides data access for work order activity records on top of DAOBase. The constructor passes
' the base a settings helper from GetSettings, which names the schema, the parent order GUID
' field, the Activity_Date sort and the display keys. ManageCustomActionKey maps this class's
' action keys onto the base list, update, insert, select and insert-begin operations.
' DoList_OrderByClause turns the sort settings into the ORDER BY text used when listing.
' Do_InsertBegin and Do_Insert let a caller pass privileges directly, storing them before the base
' operation runs.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class WorkOrderActivity
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    ''' <summary>
    ''' Shared because it runs inside the MyBase.New call, before the instance exists, and each
    ''' construction builds a fresh helper.
    ''' </summary>
    Private Overloads Shared Function GetSettings() As DAOBaseHelper
        Dim help As DAOBase.DAOBaseHelper = New DAOBaseHelper("WorkOrderActivity", DAOBaseHelper.Options.ExcludeAllActions)
        help.SourceSchema = New Common.Schema.WorkOrderActivity
        help.ParentGuidFieldName = Common.Schema.WorkOrderActivity.Fields.OrderGUID.ToString
        help.PrimarySortField = Common.Schema.WorkOrderActivity.Fields.Activity_Date.ToString
        help.Displays.InsertUpdate = "WorkOrderActivity.List"
        help.Displays.List = "WorkOrderActivityView.List"

        Return help
    End Function

    '--------------------------------------------------------------
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' Only these five keys are routed here, and any other key falls through to the base
        ' handler.
        Select Case p_modelState.ActionKey
            Case "WorkOrderActivity.LIST"
                MyBase.DoList(p_modelState)
            Case "WorkOrderActivity.UPDATE"
                MyBase.DoUpdate(p_modelState)
            Case "WorkOrderActivity.INSERT"
                MyBase.DoInsert(p_modelState)
            Case "WorkOrderActivity.SELECT"
                MyBase.DoSelect(p_modelState)
            Case "WorkOrderActivity.INSERT.BEGIN"
                MyBase.DoInsertBegin(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    '--------------------------------------------------------------------------------------------
    Protected Overrides Function DoList_OrderByClause() As String
        ' If PrimarySortField is Activity_Date and the secondary field is empty, this returns "
        ' ORDER BY Activity_Date ASC ". An empty primary field yields no clause even when a
        ' secondary field is set.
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
    '--------------------------------------------------------------------------------------------
    Public Sub Do_InsertBegin(ByVal p_modelState As ModelState, ByVal p_UserPrivs As Common.Privileges)
        ' The privileges have to be stored before the base call so that the base insert-begin sees
        ' them.
        m_UserPrivs = p_UserPrivs
        MyBase.DoInsertBegin(p_modelState)
    End Sub
    '--------------------------------------------------------------------------------------------
    Public Sub Do_Insert(ByVal p_modelState As ModelState, ByVal p_UserPrivs As Common.Privileges)
        ' As in Do_InsertBegin, the privileges are set first so that the base insert runs with
        ' them.
        m_UserPrivs = p_UserPrivs
        MyBase.DoInsert(p_modelState)
    End Sub

End Class
