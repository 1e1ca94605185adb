' Sets up the data-access object for workflow custom drop-down values. The constructor hands the
' base class a helper holding the display name, sort field, schema, parent link field and the
' action and display keys. Custom action keys go to the base handling unchanged.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports System.Data

Public Class WorkFlowCustomDropDownValues
    Inherits DAO.DAOBase

#Region "Settings"

    ''' <summary>
    ''' Settings is Shared because it runs inside the MyBase.New argument, before any instance
    ''' member may be used.
    ''' </summary>
    Public Sub New()
        MyBase.New(WorkFlowCustomDropDownValues.Settings())
    End Sub

    Private Shared Function Settings() As DAO.DAOBase.DAOBaseHelper
        ' This helper is built without an action class, so every action and display key is set
        ' explicitly below.
        Dim dbh As DAO.DAOBase.DAOBaseHelper = New DAO.DAOBase.DAOBaseHelper("Work Order Custom Drop Down Values", DAO.DAOBase.DAOBaseHelper.Options.None)

        ' Add custom settings here...
        dbh.PrimarySortField = CAIRS.Common.Schema.WorkFlowCustomDropDownValues.Fields.SortOrder.ToString
        dbh.SourceSchema = New Unique.CAIRS.Common.Schema.WorkFlowCustomDropDownValues
        dbh.Actions.SelectKey = "WorkFlowCustomDropDownValues.SELECT"
        dbh.Actions.InsertBeginKey = "WorkFlowCustomDropDownValues.INSERT.BEGIN"
        dbh.Actions.InsertKey = "WorkFlowCustomDropDownValues.INSERT"
        dbh.Actions.DeleteKey = "WorkFlowCustomDropDownValues.DELETE"
        dbh.Actions.UpdateKey = "WorkFlowCustomDropDownValues.UPDATE"
        dbh.Actions.ListKey = "WorkFlowCustomDropDownValues.LIST"
        ' Each value is tied to its parent record through the CustomField_GUID field.
        dbh.ParentGuidFieldName = CAIRS.Common.Schema.WorkFlowCustomDropDownValues.Fields.CustomField_GUID.ToString
        dbh.Displays.InsertUpdate = "WorkFlowCustomDropDownValues.InsertUpdate"
        dbh.Displays.List = "WorkFlowCustomDropDownValues.List"

        Return dbh
    End Function
#End Region


    ''' <summary>
    ''' Passes the model state straight to the base handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim x = p_modelState.ActionKey
        MyBase.ManageCustomActionKey(p_modelState)
        Return
    End Sub


End Class
