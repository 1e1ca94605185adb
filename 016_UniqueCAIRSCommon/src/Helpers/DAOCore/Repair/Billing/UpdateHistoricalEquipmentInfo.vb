' Backfills historical equipment details on billed one-time and recurring charge rows from the
' current data of the assigned item each row refers to. RunRepair opens one transactional
' connection and runs the same generated UPDATE for the one-time table and then the recurring
' table, reporting the affected row counts through the progress object. ExecuteUpdateQueryByType
' builds that UPDATE: it joins each charge row to its billed history and billing account and
' left-joins its organisation. It then cross-applies the assigned-item query, aliased CurrentData,
' to source most columns. Only rows whose equipment name is still NULL are touched.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.Billing

    Public Class UpdateHistoricalEquipmentInfo
        Implements Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base.IDatabaseRepair

#Region "Declarations"

        ''' <summary>
        ''' DAO manager used to open the connection and execute the updates; it is supplied by the
        ''' caller or created by the parameterless constructor.
        ''' </summary>
        Dim m_daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager

#End Region

#Region "Construction"

        Public Sub New(ByVal p_daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New()

            Me.m_daoManager = p_daoManager
        End Sub

        ''' <summary>
        ''' Builds a general DAO manager with a Nothing argument when none is supplied.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            Me.m_daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        End Sub

#End Region

#Region "Properties"

        Private ReadOnly Property DAOManager() As Unique.CoreBase.Root.DAOCore.IDAOManager
            Get
                Return Me.m_daoManager
            End Get
        End Property

#End Region

#Region "Public functions"

        ''' <summary>
        ''' Interface entry point; the model state is not used.
        ''' </summary>
        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

#End Region

#Region "Private functions"

        ''' <summary>
        ''' p_progress is used without a Nothing check, so callers must pass one. The one-time
        ''' update runs before the recurring one, and both share the connection opened here.
        ''' </summary>
        Public Sub RunRepair(p_progress As IProgressMessage)
            p_progress.UpdateProgressMessage("Updating historical equipment information.")

            Using cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager = Me.DAOManager.CreateConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.OpenTransaction)
                Dim oneTimeCount As Integer = RunRepair_OneTime(cnx)
                p_progress.UpdateProgressMessage("Updated " & oneTimeCount.ToString & " one-time charge records with historical equipment information.  Updating recurring charge records.")
                Dim recurringCount As Integer = RunRepair_Recurring(cnx)
                ' The final message repeats the one-time count so that it reports both totals.
                p_progress.UpdateProgressMessage("Updated " & recurringCount.ToString & " recurring charge records and " & oneTimeCount.ToString & " one-time charge records with historical equipment information.")
            End Using
        End Sub

        Private Function RunRepair_OneTime(cnx As IConnectionManager) As Integer
            Dim schTypeOneTime As New EquipmentServiceBilledOneTime

            Return ExecuteUpdateQueryByType(schTypeOneTime, cnx)
        End Function

        Private Function RunRepair_Recurring(cnx As IConnectionManager) As Integer
            Dim schTypeRecurring As New EquipmentServiceBilledRecurring

            Return ExecuteUpdateQueryByType(schTypeRecurring, cnx)
        End Function

        ''' <summary>
        ''' Returns the number of rows the UPDATE affected. schType supplies the table and column
        ''' names, so the same statement serves both charge tables.
        ''' </summary>
        Private Function ExecuteUpdateQueryByType(schType As IBilledAssignmentItemEquipmentBase, cnx As IConnectionManager) As Integer
            Dim schInfo As New GetEquipmentBillingInfoFromAssignedItemGUID.SchemaInfo
            Dim schBill As New BilledHistory
            Dim schBillingAccount As New BillingAccount
            Dim cmdBuilder As ICommandBuilder = cnx.CreateCommandBuilder
            cmdBuilder.AddRawSQLText("UPDATE ")
            cmdBuilder.AddRawSQLText(schType.TableOrViewName)
            cmdBuilder.AddSetClause()
            ' Each SET pair copies a column from CurrentData, the alias of the cross-applied
            ' assigned-item query, into the matching charge column.
            cmdBuilder.AddCompareFieldExpression(schType.FnEquipmentName(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnEquipName))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnEquipmentDescription(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnEquipDescription))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnEquipmentServiceType(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnEqType))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnIsServiceType(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnIsService))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnInstallDate(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnInstallDate))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnSerialNumber(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnSerialNumber))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnQuantity(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnQuantity))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnOrderTroubleNumber(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnOrderNumber))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnBuildingName(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnBuilding))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnItemNameNumber(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnNameOrNumber))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnSiteGUID(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnSiteGUID))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnSiteName(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnSiteName))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnSiteCode(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnSiteCode))
            cmdBuilder.AddCommaToSQLText()
            ' Organisation columns come from the left-joined organisation table instead of
            ' CurrentData; a charge row with no matching organisation gets NULL in these three
            ' columns.
            cmdBuilder.AddCompareFieldExpression(schType.FnOrganizationName(True), "=", schInfo.SchOrgInfo.Fn(CAIRS.Common.Schema.OrgData.Fields.Organization_Name, True))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnOrganizationPath(True), "=", schInfo.SchOrgInfo.Fn(CAIRS.Common.Schema.OrgData.Fields.Organization_Path, True))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnOrgAbbreviation(True), "=", schInfo.SchOrgInfo.Fn(CAIRS.Common.Schema.OrgData.Fields.Abbreviation, True))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnItemType(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnAssnType))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnTypeOfServiceGUID(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnTypeOfServiceGuid))
            cmdBuilder.AddCommaToSQLText()
            ' Reimbursable flag is 0 when the billing account's Mission_Funded is 0, otherwise the
            ' assigned item's current reimbursable value. Example: a charge on an account with
            ' Mission_Funded = 0 is set to 0 even if CurrentData holds 1.
            cmdBuilder.AddRawSQLText(schType.FnIsChargeReimbursable(True))
            cmdBuilder.AddRawSQLText("=")
            cmdBuilder.AddRawSQLText("(CASE WHEN ")
            cmdBuilder.AddRawSQLText(schBillingAccount.Fn(CAIRS.Common.Schema.BillingAccount.Fields.Mission_Funded, True))
            cmdBuilder.AddRawSQLText("=0 THEN 0 ELSE ")
            cmdBuilder.AddRawSQLText(BuildCombinedTableAndField("CurrentData", schInfo.FnIsChargeReimbursable))
            cmdBuilder.AddRawSQLText(" END)")
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnTypeOfServiceID(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnTypeOfServiceID))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnVendorName(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnVendorName))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnPartName(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnPartName))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddCompareFieldExpression(schType.FnLocation(True), "=", BuildCombinedTableAndField("CurrentData", schInfo.FnLocation))

            '"WHERE" portion of the query is the same as the "INNER JOIN" area
            'that gets the equipment info.
            cmdBuilder.AddFromClause()
            ' The inner joins mean a charge row lacking a matching billed history or billing
            ' account row is not updated; the billing account join is also what the Mission_Funded
            ' test above reads from.
            cmdBuilder.AddInnerJoin(schType.TableOrViewName, schType.FnBilledHistoryGUID, schBill.TableName, schBill.Fn(CAIRS.Common.Schema.BilledHistory.Fields.GUID, False), True, Nothing, False)
            cmdBuilder.AddInnerJoin(schBill.TableName, schBill.Fn(CAIRS.Common.Schema.BilledHistory.Fields.BillingAccountGUID, False), schBillingAccount.TableName, schBillingAccount.Fn(CAIRS.Common.Schema.BillingAccount.Fields.GUID, False), False, Nothing, False)
            cmdBuilder.AddLeftOuterJoin(schType.TableOrViewName, schType.FnOrgGUID, schInfo.SchOrgInfo.TableName, schInfo.SchOrgInfo.Fn(CAIRS.Common.Schema.OrgData.Fields.GUID, False), False, Nothing, False)
            ' CROSS APPLY runs the assigned-item query once per charge row, correlated by the
            ' WHERE below on the billed assignment item GUID; a charge row for which it returns
            ' nothing is left unchanged.
            cmdBuilder.AddCrossApplyClause()
            cmdBuilder.AddRawSQLText("(")
            GetEquipmentBillingInfoFromAssignedItemGUID.ConfigureBuilderWithoutSearch(cmdBuilder, schInfo)
            cmdBuilder.AddWhereClause()
            cmdBuilder.AddCompareFieldExpression(BuildCombinedTableAndField(schType.TableOrViewName, schType.FnBilledAssignmentItemGUID), "=", schInfo.SchAssigned.Fn(CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.GUID, True))
            '} AS CurrentData
            cmdBuilder.AddRawSQLText(") AS ")
            cmdBuilder.AddRawSQLText("CurrentData")

            cmdBuilder.AddWhereClause()
            ' Limits the update to rows whose equipment name is NULL, so rows already filled are
            ' skipped and running the repair again changes only rows still missing data.
            cmdBuilder.AddSQLExpression(schType.FnEquipmentName(False), " IS ", DBNull.Value, DbType.String)

            Using dCmdUpdate As DbCommand = cmdBuilder.BuildDbCommand(True)

                Try
                    Return _
                      DAOManager.ExecutionManager.ExecuteNonQuery(dCmdUpdate)
                Catch ex As Exception
                    ' A server error whose message mentions truncation is reported as a
                    ' column-length problem without the original exception attached; any other
                    ' failure is wrapped together with the table name.
                    If ex.Message.Contains("truncated") Then
                        Throw New System.Data.DataException("A field in the table, " & schType.TableOrViewName & " is not large enough because a field in a related table is larger than the length defined by cairs.net.  One of the fields in this table needs to be increased in length and DBCreator needs to be run again.")
                    End If

                    Throw New System.Data.DataException("Failed to perform conversion on table, " & schType.TableOrViewName, ex)
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Joins an alias or table name and a field with a dot, e.g. "CurrentData" and a field X
        ''' give "CurrentData.X".
        ''' </summary>
        Private Function BuildCombinedTableAndField(tableName As String, fieldName As String) As String
            Return tableName + "." + fieldName
        End Function

#End Region

    End Class

End Namespace
