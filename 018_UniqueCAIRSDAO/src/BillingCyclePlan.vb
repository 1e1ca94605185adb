' Handles requests for billing cycle plans with two action keys. The list key selects every plan
' column for one account type, ordered by sequence. The update key saves the posted changes
' through a generic DAOBase and then runs a repair that fixes billing cycle plan references in
' billed history.
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Root


Public Class BillingCyclePlan
    Implements IDAOHandler

    Private m_BillCyclePlanPrivs As Privileges
    Private m_ModelState As ModelState


    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        ' The privileges are stored, but an action key that is not listed matches no case, so
        ' nothing happens.
        m_BillCyclePlanPrivs = p_privileges

        Select Case p_modelState.ActionKey
            Case "BillingCyclePlan.UPDATE"
                Do_Update(p_modelState)

            Case "BillingCyclePlan.LIST"
                Do_List(p_modelState)

        End Select
    End Sub

    Private Sub Do_List(ByVal p_modelState As ModelState)
        Dim BlCyPlDo As New DAOBase(Nothing)
        ' The IsOfficial entry holds an account type. It is then narrowed to a byte because the
        ' search item compares it as DbType.Byte.
        Dim oIsOfficial As Common.Schema.BillingAccount.Account_Type = _
            CType(p_modelState.HashTable("IsOfficial"), Common.Schema.BillingAccount.Account_Type)

        Dim schemaRef As New Common.Schema.BillingCyclePlan

        Dim sisIsOfficial As String = schemaRef.Fn(Common.Schema.BillingCyclePlan.Fields.Account_Type)
        Dim SearchItems As New Search.Item(sisIsOfficial, "=", CByte(oIsOfficial), DbType.Byte, "", SimpleSqlFunctionType.None)

        ' All columns are selected, filtered by account type and ordered by Sequence, so plans
        ' come back in their defined order.
        Dim dt As DataTable = BlCyPlDo.DoSelectWithoutDisplay( _
            schemaRef.TableName, _
            SearchItems, False, _
            " ORDER BY " & schemaRef.Fn(Common.Schema.BillingCyclePlan.Fields.Sequence), _
            0, "*", Nothing, False)

        ' The single table is wrapped in a new dataset because callers read the DataSet hashtable
        ' entry.
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        p_modelState.HashTable("DataSet") = ds

    End Sub

    Private Sub Do_Update(ByVal p_modelState As ModelState)
        Dim DAO As New DAOBase(Nothing)

        Dim changesMade As Integer
        changesMade = DAO.DoUpdateWithoutDisplay(p_modelState, "BillingCyclePlan", False, Nothing)

        ' The repair runs after the update, on the same model state, with a general DAO manager,
        ' so billed history matches the saved plans.
        Dim fixBillingCyclePlanReferenceInBilledHistory As New Common.Helpers.DAOCore.Repair.Billing.FixBillingCyclePlanReferenceInBilledHistory( _
            CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing))
        fixBillingCyclePlanReferenceInBilledHistory.RunRepair(p_modelState, New Utilities.BaseClass.Progress.DbCreatorProgress)


    End Sub
End Class
