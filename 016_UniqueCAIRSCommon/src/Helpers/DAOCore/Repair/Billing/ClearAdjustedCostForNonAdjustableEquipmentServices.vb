Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Billing

	''' <summary>
	''' This repair will clear the Adjusted Costs for Equipment and Services that were previously allowed cost adjustment, but now do not allow cost adjustment.
	''' </summary>
	Public Class ClearAdjustedCostForNonAdjustableEquipmentServices
		Implements IDatabaseRepair


		Private m_daoManager As IDAOManager
		''' <summary>
		''' Gets the with DAO pattern Data Access Object structure (Manager) used to share data connection.
		''' </summary>
		''' <value>The DAO manager.</value>
		Private ReadOnly Property DAOManager() As IDAOManager
			Get
				Return m_daoManager
			End Get
		End Property


		''' <summary>
		''' Create a new object using this Constructor if you already have a Connection 
		''' Manager - the standard way of working with database using DAO pattern.
		''' </summary>
		''' <param name="p_daoManager">The with DAO pattern Data Access Object structure (Manager) used to share data connection.</param>
		Public Sub New(p_daoManager As IDAOManager)
			m_daoManager = p_daoManager
		End Sub

		''' <summary>
		''' Creates a database connection manager that is dedicated to use with this object.
		''' If this constructor is used it is the Repair object's job to destroy the connection manager
		''' it created when the repair object is destroyed.
		''' </summary>
		Public Sub New()
			m_daoManager = DAOFactory.CreateGeneralDAOManager(Nothing)
		End Sub

		''' <summary>
		''' Clear the Adjusted Costs for Equipment and Services that were previously allowed cost adjustment, but now do not allow cost adjustment.
		''' </summary>
		''' <param name="p_modelState">State of the model.</param>
		Public Sub RunRepair(p_modelState As Utilities.ModelState, p_progress As Utilities.BaseClass.Progress.IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
			RunRepair(p_progress)
		End Sub
		''' <summary>
		''' Clear the Adjusted Costs for Equipment and Services that were previously allowed cost adjustment, but now do not allow cost adjustment.
		''' </summary>
		''' <param name="p_progress">The progress.</param>
		Public Sub RunRepair(p_progress As IProgressMessage)
			p_progress.UpdateProgressMessage("Clearing Invalid Adjusted Cost for Non-Adjustable Equipment and Services.")
			' Both updates share one connection manager started with a transaction.
			Using cnx As IConnectionManager = Me.DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction)

				Dim OneTimeRecords As Integer = RunRepair_OneTime(cnx)
				p_progress.UpdateProgressMessage("Cleared " & OneTimeRecords.ToString & " invalid one-time charge adjusted costs.")

				Dim RecurringRecords As Integer = RunRepair_Recurring(cnx)

				' Repeats the one-time count so the final message holds both totals.
				p_progress.UpdateProgressMessage("Cleared " & RecurringRecords.ToString & " invalid recurring charge adjusted costs and " & OneTimeRecords.ToString & " invalid one-time charge adjusted costs.")
			End Using
		End Sub

		''' <summary>
		'''Clear the Adjusted Costs for Equipment and Services, that do not allow cost adjustment, have One-Time Adjusted Costs.
		''' </summary>
		''' <param name="cnx">The database connection the update is being performed on.</param>
		''' <returns>Integer - the quantity of repair records that were altered.</returns>
		Private Function RunRepair_OneTime(cnx As IConnectionManager) As Integer
			' The enum member name is used as the column name, so it must match the column
			' exactly.
			Return RunRepair_ByFieldName(cnx, CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost.ToString)
		End Function

		''' <summary>
		'''Clear the Adjusted Costs for Equipment and Services, that do not allow cost adjustment, have Recurring Adjusted Costs.
		''' </summary>
		''' <param name="cnx">The database connection the update is being performed on.</param>
		''' <returns>Integer - the quantity of repair records that were altered.</returns>
		Private Function RunRepair_Recurring(cnx As IConnectionManager) As Integer
			Return RunRepair_ByFieldName(cnx, CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost.ToString)
		End Function

		''' <summary>
		'''Clear the Adjusted Costs for Equipment and Services, that do not allow cost adjustment, have the specified Adjusted Cost rule.
		''' </summary>
		''' <param name="cnx">The database connection the update is being performed on.</param>
		''' <param name="fieldName">the Adjusted cost rule that is being tested for.</param>
		''' <returns>Integer - the quantity of repair records that were altered.</returns>
		Private Function RunRepair_ByFieldName(cnx As IConnectionManager, fieldName As String) As Integer
			' Builds UPDATE EquipmentServiceAssignedItem SET field = NULL, joined from type to
			' main to item to assigned item, where the type disallows cost adjustment, the field
			' is not null and no vendor media import project file is linked.
			Dim cmd As ICommandBuilder = cnx.CreateCommandBuilder
			cmd.AddUpdateClause()
			cmd.AddRawSQLText("EquipmentServiceAssignedItem")

			cmd.AddSetClause()
			cmd.AddSQLNullExpression(fieldName, "=")

			cmd.AddFromClause()
			' An assigned item is cleared only when its item's main record's type disallows
			' adjustment.
			cmd.AddInnerJoin("Equipment_Service_Type", CAIRS.Common.Schema.EquipmentServiceType.Fields.GUID.ToString, "EquipmentServiceMain", CAIRS.Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString, True, Nothing, False)
			cmd.AddInnerJoin("EquipmentServiceMain", CAIRS.Common.Schema.EquipmentServiceMain.Fields.GUID.ToString, "EquipmentServiceItem", CAIRS.Common.Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID.ToString, False, Nothing, False)
			cmd.AddInnerJoin("EquipmentServiceItem", CAIRS.Common.Schema.EquipmentServiceItem.Fields.GUID.ToString, "EquipmentServiceAssignedItem", CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID.ToString, False, Nothing, False)

			cmd.AddWhereClause()
			cmd.AddSQLExpression(CAIRS.Common.Schema.EquipmentServiceType.Fields.Allow_Cost_Adjustment.ToString, "=", False, Data.DbType.Boolean)

			cmd.AddAndClause()
			' Rows already null are skipped, so the returned count covers only rows actually
			' changed.
			cmd.AddSQLNullExpression(fieldName, " IS NOT ")

			cmd.AddAndClause()
			' Rows tied to a vendor media import project file are left untouched.
			cmd.AddSQLNullExpression(CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID.ToString, " IS ")
			Using dbcmd As System.Data.Common.DbCommand = cmd.BuildDbCommand(True)
				' The returned row count is what the progress messages report.
				Return Me.DAOManager.ExecutionManager.ExecuteNonQuery(dbcmd)
			End Using
		End Function


	End Class

End Namespace
