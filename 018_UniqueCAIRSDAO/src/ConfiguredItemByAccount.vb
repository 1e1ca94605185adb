' Serves the configured-item-by-account view and handles two custom action keys. The sync key
' hands the model state to BillingCustomerCode. The related-record key looks up the record GUID
' linked to a billed assignment and, for order/trouble items, whether that record is a trouble
' ticket, writing both back into the model state hash table. Key comparisons read the shared
' m_actionClass, which Settings assigns during construction, so dispatch only works on a
' constructed instance.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Cairs
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities

Public Class ConfiguredItemByAccount
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.ConfiguredItemByAccount

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Called from the constructor before the base runs. It assigns the shared m_actionClass that
    ''' ManageCustomActionKey later reads its keys from.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.ConfiguredItemByAccount
        Dim pSettings As New DAOBaseHelper(CType(m_actionClass, IActionClass), "Configured Item By Account")
        pSettings.SourceSchema = New Common.Schema.View.ConfiguredItemByAccount

        pSettings.Displays.InsertUpdate = "ConfiguredItemByAccount.InsertUpdate"
        pSettings.Displays.ListClass = m_actionClass.DisplayList
        Return pSettings
    End Function

    ''' <summary>
    ''' Each key is compared with a property of the current shared action class. Any unmatched key
    ''' goes to the base handler unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.SelectRelatedRecordGuidKey
                SelectRelatedRecordGuid(p_modelState)
            Case m_actionClass.SyncCustomerCodeAccountsKey
                SyncCustomerCodeAccounts(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' All of the work is done by BillingCustomerCode.SyncAccounts, which receives the same model
    ''' state.
    ''' </summary>
    Private Sub SyncCustomerCodeAccounts(ByVal p_modelState As Utilities.ModelState)
        BillingCustomerCode.SyncAccounts(p_modelState)
    End Sub

    ''' <summary>
    ''' Reads "BilledAssignment_GUID" and "BilledAssignment_ItemType" from the hash table. On
    ''' success it stores the found record GUID under "GUID", and for Order_or_Trouble items it also
    ''' stores a Boolean under "Trouble Ticket".
    ''' </summary>
    Private Sub SelectRelatedRecordGuid(ByVal p_modelState As Utilities.ModelState)
        Dim billedAssignmentGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("BilledAssignment_GUID"))
        Dim assignmentItemType As DTO.Table.BilledAssignment.ItemType = CType(p_modelState.HashTable("BilledAssignment_ItemType"), DTO.Table.BilledAssignment.ItemType)
        Dim billedAssignmentSchema As New Common.Schema.BilledAssignment
        ' The item type selects the association schema, which supplies the table and field names,
        ' so one query shape serves every item type.
        Dim clsBAA As IClsBilledAssignmentAssociationSchema = billedAssignmentSchema.GetAssociationSchema(assignmentItemType)

        ' This manager is reused by IsTroubleTicket so both lookups go through the same execution
        ' manager.
        Dim pDaoMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim pCmdBldr As ICommandBuilder = pDaoMan.CreateCommandBuilder
        Dim fieldList As New List(Of DAODataCommand.ISelectField)
        fieldList.Add(DAODataCommand.SelectField.CreateMatching(clsBAA.RecordGuidFieldName, SQLAggregateFunction.None))
        pCmdBldr.AddSelectFromTableWithFieldList(fieldList, clsBAA.TableName, False)
        pCmdBldr.AddWhereClause()
        pCmdBldr.AddSQLExpression(clsBAA.BilledAssignmentGUIDFieldName, "=", billedAssignmentGuid, DbType.Guid)
        Using p_dbAcc As DbCommand = pCmdBldr.BuildDbCommand(True)
            Dim recordGuid As Guid = GuidHelper.ObjectToGuid(pDaoMan.ExecutionManager.ExecuteScalar(p_dbAcc))
            ' An empty GUID is treated as no association row, and the exception is raised before
            ' anything is written to the hash table.
            If recordGuid = Guid.Empty Then
                Throw New InformationMessageException("This record cannot be found.  The related record may be deleted.")
            End If
            p_modelState.HashTable("GUID") = recordGuid
            ' For every other item type the "Trouble Ticket" entry is left as it was.
            If assignmentItemType = DTO.Table.BilledAssignment.ItemType.Order_or_Trouble Then
                Dim troubleTicket As Boolean = IsTroubleTicket(recordGuid, pDaoMan)
                p_modelState.HashTable("Trouble Ticket") = troubleTicket
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads the IsTroubleTicket column of the work order row with this GUID. ConvHelper.TryBoolean
    ''' is given False as its fallback for a value it cannot convert.
    ''' </summary>
    Private Function IsTroubleTicket(orderTicketGuid As Guid, daoManager As IDAOManager) As Boolean
        Dim pCmdBldr As ICommandBuilder = daoManager.CreateCommandBuilder
        Dim woSchema As New Common.Schema.WorkOrderMain
        Dim fieldList As New List(Of DAODataCommand.ISelectField)
        fieldList.Add(DAODataCommand.SelectField.CreateMatching(woSchema.Fn(Common.Schema.WorkOrderMain.Fields.IsTroubleTicket, False), SQLAggregateFunction.None))
        pCmdBldr.AddSelectFromTableWithFieldList(fieldList, woSchema.TableName, False)
        pCmdBldr.AddWhereClause()
        pCmdBldr.AddSQLExpression(woSchema.Fn(Common.Schema.WorkOrderMain.Fields.GUID, False), "=", orderTicketGuid, DbType.Guid)
        Using p_dbAcc As DbCommand = pCmdBldr.BuildDbCommand(True)
            Dim scalar As Object = daoManager.ExecutionManager.ExecuteScalar(p_dbAcc)
            Return ConvHelper.TryBoolean(scalar, False)
        End Using
    End Function

End Class
