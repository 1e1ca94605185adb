' Lists and edits account associations that belong to a parent customer code, using a display-list
' class for the list columns and the parent GUID field name. After the base list loads, the
' billing start and end date columns are set to show dates only.
Imports Unique.CoreBase
Imports Unique.CoreBase.Action
Imports Unique.CoreBase.DB

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
#If Not Pocketbuild Then
Imports Unique.CoreBase.Documents
#End If
Imports Unique.Utilities

Public Class CustomerCodeRelatedAccount
    Inherits DAOBase

    Private Shared m_actionClass As Actions.CustomerCodeRelatedAccount

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Each construction creates a new action instance and stores it in the shared field, so the
    ''' field holds the one created most recently.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Actions.CustomerCodeRelatedAccount

        Dim codHelper As New DAOBaseHelper(m_actionClass, "Customer Code Related Account")

        Dim sch As New Unique.CAIRS.Common.Display.Keys.CustomerCodeRelatedAccount.DisplayList()

        codHelper.ParentGuidFieldName = sch.ParentGUIDFieldName

        codHelper.SourceSchema = New Schema.CustomerCodeAccountAssoc

        codHelper.Displays.InsertUpdate = "CustomerCodeRelatedAccount.InsertUpdate"
        codHelper.Displays.ListClass = sch

        Return codHelper

    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
        SetDateFormatAfterLoad(p_modelState)
    End Sub

    ''' <summary>
    ''' Assumes the list result is the first table in the DataSet and that both billing date columns
    ''' are present. The formats are set on the column objects themselves.
    ''' </summary>
    Private Sub SetDateFormatAfterLoad(ByVal p_modelState As ModelState)
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(0)
        Display.Properties.ColumnDataFormat(dt.Columns(CustomerCodeAccountAssoc.Fields.Billing_Start_Date.ToString())) = Binding.ADONet.Properties.DataFormat.DateOnly
        Display.Properties.ColumnDataFormat(dt.Columns(CustomerCodeAccountAssoc.Fields.Billing_End_Date.ToString())) = Binding.ADONet.Properties.DataFormat.DateOnly
    End Sub

End Class
