' Copies billable cost prices (one-time and recurring) into the pricing history table, but only
' when the official billing system setting is Dynamic or Hybrid. RunConversion opens a
' transactional connection and hands it to RunConversion_All. That method reads the setting and
' counts the existing history rows. It then runs either a full copy, or an update pass followed by
' an insert of billable costs that still have no history. Every SQL text comes from a private
' builder that takes names from a fresh QuerySchema, and all statements share one transaction, so
' a failure in any step rolls back the whole run.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress
Imports System.Text
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CoreBase
Imports Unique.CAIRS

Namespace Helpers.DAOCore.Repair.BillableCost

	Public Class UpdateBillableCostPricingHistory

		''' <summary>
		''' Set only by the overload that takes a progress object. When RunConversion() is called
		''' directly it stays Nothing, and UpdateProgress writes nothing.
		''' </summary>
		Private m_progress As IProgressMessage
		Private m_resultSummary As String

		Private m_daoManager As IDAOManager

		''' <summary>
		''' Gets the with DAO pattern Data Access Object structure (Manager) used to share data connection.
		''' </summary>
		''' <value>The DAO manager.</value>
		Protected ReadOnly Property DAOManager() As IDAOManager
			Get
				Return m_daoManager
			End Get
		End Property

		Public Sub New(p_daoManager As IDAOManager)
			m_daoManager = p_daoManager
		End Sub

		Public Sub New()
			m_daoManager = DAOFactory.CreateGeneralDAOManager(Nothing)
		End Sub

		Public Sub RunConversion(p_progress As IProgressMessage)
			m_progress = p_progress
			UpdateProgress("Converting billable cost pricing into pricing history to be used with Dynamic Billing.")
			Dim DAOHelper As String = RunConversion()
			UpdateProgress("Conversion complete - Results:  " & DAOHelper)
		End Sub

		''' <summary>
		''' Clears the summary, then runs the whole conversion on a connection manager created with
		''' a begun transaction. The Using block disposes it once RunConversion_All has committed or
		''' rolled back, including when it rethrows.
		''' </summary>
		Public Function RunConversion() As String
			m_resultSummary = String.Empty
			Using cnx As IConnectionManager = Me.DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction)
				RunConversion_All(cnx)
			End Using
			Return m_resultSummary
		End Function

		Protected Sub UpdateProgress(p_progressMessage As String)
			If m_progress IsNot Nothing Then m_progress.UpdateProgressMessage(p_progressMessage)
		End Sub

		''' <summary>
		''' Converts billable cost pricing into pricing history when Dynamic or Hybrid billing is enabled.
		''' </summary>
		''' <param name="cnx">The CNX.</param>
		Public Sub RunConversion_All(cnx As IConnectionManager)
			Try
				UpdateProgress("Get OfficialBillingSystem setting value")
				Dim obs As CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem = New CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem()
				Dim billingSystemValue As String
				cnx.BeginTransaction()
				Dim QueryBuilder As ICommandBuilder = cnx.CreateCommandBuilder
				' One command builder carries every statement in this method, with Reset called
				' before each later statement so that it holds one statement at a time.
				QueryBuilder.AddRawSQLText(GetSystemSettingValue("Official Billing System"))
				billingSystemValue = StringManip.ObjectToCStr(QueryBuilder.ExecuteScalar(Of String)())
				'Only run if Dynamic Billing has been enabled.
				If billingSystemValue = "Dynamic" OrElse billingSystemValue = "Hybrid" Then
					Dim bIsConverted As Boolean
					UpdateProgress("Find out if conversion has already run before")
					QueryBuilder.Reset()
					QueryBuilder.AddRawSQLText(GetBillableCostPricingHistoryDataString())
					' True means the history table is empty, so no earlier conversion exists. A
					' count of 0 takes the full copy, while a count of 12 takes the update and
					' missing-item path.
					bIsConverted = (Convert.ToInt64(QueryBuilder.ExecuteScalar()) = 0)
					If bIsConverted Then
						UpdateProgress("Perform conversion of billable cost pricing into pricing history")
						QueryBuilder.Reset()
						' Copies every billable cost into history. It runs only when the table was
						' just found empty, so this step gives no billable cost a second starting
						' row.
						QueryBuilder.AddRawSQLText(GetConvertAllQueryString)
						QueryBuilder.Execute()
					Else
						UpdateProgress("Previous conversion was done, update pricing history if needed")
						' Aligns each billable cost's earliest history row with its current
						' prices, or adds a row covering the time before that row (see
						' GetUpdateQueryString).
						QueryBuilder.Reset()
						QueryBuilder.AddRawSQLText(GetUpdateQueryString)
						QueryBuilder.Execute()
						'run conversion of any Billable Cost that was missed first time. Could be a bug or pricing was added after conversion was done and before Dynamic Billing was switched on.
						UpdateProgress("Previous conversion was done, conversion of billable cost not found")
						QueryBuilder.Reset()
						' Inserts only billable costs with no history row at all, so costs handled
						' by the update above are not duplicated.
						QueryBuilder.AddRawSQLText(GetConvertMissingQueryString)
						QueryBuilder.Execute()
					End If
				End If
				cnx.CommitTransaction()
			Catch ex As Exception
				' Undoes any partial insert or update from this run. The wrapped exception keeps
				' the original as its inner exception.
				cnx.RollbackTransaction()
				Throw New Exception("Failed to move One Time Cost and Recurring Cost information fron BillableCost to BillableCostPricingHistory table.", ex)
			End Try
		End Sub


		''' <summary>
		''' Get SQL text to query the SystemSettings for the Core Official Billing System setting.
		''' </summary>
		Private Function GetSystemSettingValue(settingName As String) As String
			Dim sch As New QuerySchema
			Dim sb As New StringBuilder(1024)

			' Single quotes are doubled so the name stays one SQL literal: a name such as a'b
			' becomes 'a''b'.
			sb.Append(String.Format("SELECT {0} 
                FROM {1} " & " WHERE {2}  = '{3}'", sch.schSystemSettings.FnSettingValue(False), sch.schSystemSettings.TableOrViewName, sch.schSystemSettings.FnSettingName(False), Replace(settingName, "'", "''")))

			Return sb.ToString
		End Function


		''' <summary>
		''' Get SQL text to request Count number of rows from BillableCostPricingHistory.
		''' </summary>
		Private Function GetBillableCostPricingHistoryDataString() As String
			Dim sch As New QuerySchema
			Dim sb As New StringBuilder(1024)

			sb.Append(String.Format("SELECT COUNT(*) FROM {0} ", sch.schPricingHistory.TableOrViewName))

			Return sb.ToString
		End Function


		''' <summary>
		''' Get SQL text to insert the pricing of all billable cost into the pricing history.
		''' </summary>
		Private Function GetConvertAllQueryString() As String
			Dim sch As New QuerySchema
			' Columns pair by position: billable cost GUID, one-time cost, recurring cost, and a
			' fixed start date of 1/1/2008. A one-time cost of 50 with a null recurring cost gives
			' a row of 50, 0, 1/1/2008.
			Dim sb As New StringBuilder(1024)

			''Insert BillableCost data into PricingHistory. 
			sb.Append(String.Format("INSERT INTO {0} ({1},
                            {2}, {3}, {4})
                            SELECT {5}, ISNULL({6}, '0'),
                            ISNULL({7}, '0'), '1/1/2008' 
                            FROM  {8}",
			 sch.schPricingHistory.TableOrViewName, sch.schPricingHistory.FnBillableCostGUID(True), sch.schPricingHistory.FnOneTimeCost(True), sch.schPricingHistory.FnRecurringCost(True), sch.schPricingHistory.FnCostStartDate(True),
				  sch.schBillableCost.FnGUID(True), sch.schBillableCost.FnOneTimeCost(True), sch.schBillableCost.FnRecurringCost(True), sch.schBillableCost.TableOrViewName))

			Return sb.ToString
		End Function

		''' <summary>
		''' Get SQL text to fill information in the BillableCostPricingHistory for any BillableCost Item without pricing information.
		''' Adds any missed billable cost with default start date 1/1/2008.
		''' </summary>
		Private Function GetConvertMissingQueryString() As String
			Dim sch As New QuerySchema
			' The left join keeps every billable cost, and the IS NULL test drops those that
			' matched a history row. With billable costs A, B and C and history only for A and B,
			' just C is inserted, with the full-copy defaults.
			Dim sb As New StringBuilder(1024)

			''INSERT any Missed Billable cost with default 1/1/2008
			sb.Append(String.Format("INSERT INTO {0} ({1},
                            {2}, {3}, {4})
                            SELECT {5}, ISNULL({6}, '0'),
                            ISNULL({7}, '0'), '1/1/2008' 
                            FROM  {8} LEFT OUTER JOIN
                        {9} ON {10} = {11}
                        WHERE ({12} IS NULL)",
			 sch.schPricingHistory.TableOrViewName, sch.schPricingHistory.FnBillableCostGUID(True), sch.schPricingHistory.FnOneTimeCost(True), sch.schPricingHistory.FnRecurringCost(True), sch.schPricingHistory.FnCostStartDate(True),
				  sch.schBillableCost.FnGUID(True), sch.schBillableCost.FnOneTimeCost(True), sch.schBillableCost.FnRecurringCost(True), sch.schBillableCost.TableOrViewName, sch.schPricingHistory.TableOrViewName, sch.schBillableCost.FnGUID(True), sch.schPricingHistory.FnBillableCostGUID(True), sch.schPricingHistory.FnBillableCostGUID(True)))

			Return sb.ToString
		End Function

		Private Function GetUpdateQueryString() As String
			Dim sch As New QuerySchema
			Dim sb As New StringBuilder(1024)

			' If the earliest row starts on 3/15/2010, a row from 1/1/2008 to 3/14/2010 with
			' current prices is inserted. If it starts on 1/1/2008, that row's prices are
			' overwritten. Placeholders 0 to 19 follow the argument order.
			sb.Append(String.Format("DECLARE @PricingHistoryGUID AS uniqueidentifier
                         DECLARE @BillableCostGUID AS uniqueidentifier
                         DECLARE @PricingHistory_StartDate AS date
                         DECLARE @OneTimeCost AS money
                         DECLARE @RecurringCost AS money
                         DECLARE @RowHolder AS integer
                         DECLARE db_cursor CURSOR FOR  

                         WITH ranked_PricingHistory AS (
                            SELECT  {0}, {1}, {2}, 
                            ROW_NUMBER() OVER (PARTITION BY {3} ORDER BY {4}) AS rowNum 
                            FROM {5})
                         SELECT * FROM ranked_PricingHistory WHERE rowNum = 1

                         OPEN db_cursor  

                         FETCH NEXT FROM db_cursor INTO  @PricingHistoryGUID, @BillableCostGUID, @PricingHistory_StartDate, @RowHolder
                         WHILE @@FETCH_STATUS = 0   

                         BEGIN 
                            SELECT @OneTimeCost = ISNULL({6}, '0'), @RecurringCost = ISNULL({7}, '0') 
	                        FROM {8} 
	                        WHERE {9} = @BillableCostGUID

	                        If (@PricingHistory_StartDate < ='1/1/2008')		
                                BEGIN
			                        UPDATE {10}
			                        SET {11} = @OneTimeCost , {12} = @RecurringCost 
			                        WHERE {13} = @PricingHistoryGUID
		                        END
	                        else	                        
		                        BEGIN
			                        INSERT INTO {14}
				                    ({15}, {16}, {17} , {18}, {19})
									SELECT @BillableCostGUID, @OneTimeCost, @RecurringCost, '1/1/2008',  DATEADD(day, -1, @PricingHistory_StartDate)								
		                        END
                            FETCH NEXT FROM db_cursor INTO  @PricingHistoryGUID, @BillableCostGUID, @PricingHistory_StartDate, @RowHolder
                        END   
  
                        CLOSE db_cursor
                        DEALLOCATE db_cursor",
			 sch.schPricingHistory.FnGUID(False), sch.schPricingHistory.FnBillableCostGUID(False), sch.schPricingHistory.FnCostStartDate(False), sch.schPricingHistory.FnBillableCostGUID(False), sch.schPricingHistory.FnCostStartDate(False), sch.schPricingHistory.TableOrViewName, sch.schBillableCost.FnOneTimeCost(False), sch.schBillableCost.FnRecurringCost(False), sch.schBillableCost.TableOrViewName, sch.schBillableCost.FnGUID(False), sch.schPricingHistory.TableOrViewName, sch.schPricingHistory.FnOneTimeCost(False), sch.schPricingHistory.FnRecurringCost(False), sch.schPricingHistory.FnGUID(False), sch.schPricingHistory.TableOrViewName, sch.schPricingHistory.FnBillableCostGUID(False), sch.schPricingHistory.FnOneTimeCost(False), sch.schPricingHistory.FnRecurringCost(False), sch.schPricingHistory.FnCostStartDate(False), sch.schPricingHistory.FnCostEndDate(False)))

			Return sb.ToString
		End Function

		''' <summary>
		''' internal class to hold tables being used in this object.
		''' </summary>
		Private Class QuerySchema
			Public schBillableCost As New Unique.DTO.Table.EquipmentServiceMain.SchemaName()
			Public schPricingHistory As New Unique.DTO.Table.EquipmentServicePricingHistory.SchemaName()
			Public schSystemSettings As New Unique.DTO.Table.SystemSettings.SchemaName()
		End Class

	End Class

End Namespace
