Imports Unique.CAIRS.Common.Schema.BillingReportGenerationPreferenceAccount
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing
	Public Class ReportGenerationSettings

		''' <summary>
		''' The bill being delivered. GetReportData_CallRecords_Datareader reads the calls of its
		''' billed history record.
		''' </summary>
		Public Property HelperBillRecord As Helpers.Billing.BillsByDeliveryMethod

		Public Property DeliverMailedReportPDFToFile As Boolean
		Public Property DeliverMailedReportPDFToPrinter As Boolean
		Public Property DeliverAccountSummaryXLS As Boolean
		Public Property DeliverCallDetailXLS As Boolean
		Public Property DeliverCallDetailTabDelimited As Boolean
		Public Property DeliverOneTimeChargesTabDelimited As Boolean
		Public Property DeliverRecurringChargesTabDelimited As Boolean
		Public Property DeliverBillXml As Boolean
		Public Property DeliverCombinedBillXLS As Boolean

		''' <summary>
		''' Reads the report choices of the account. An account with no customized row takes the
		''' row stored for its account type; with neither, every report stays off. A null column
		''' counts as off.
		''' </summary>
		Public Sub LoadSettings(ByVal accountGuid As Guid, ByVal accountType As BillingAccount.Account_Type)
			Dim dt As DataTable
			Using byAccount As New SettingsByAccount
				dt = byAccount.LoadTable(accountGuid)
			End Using
			If dt Is Nothing OrElse dt.Rows.Count = 0 Then
				Using byType As New SettingsByAccountType
					dt = byType.LoadTable(accountType)
				End Using
			End If
			Dim row As DataRow = Nothing
			If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then row = dt.Rows(0)
			DeliverMailedReportPDFToFile = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Mailed_Report_PDF_To_File)
			DeliverMailedReportPDFToPrinter = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Mailed_Report_PDF_To_Printer)
			DeliverAccountSummaryXLS = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Account_Summary_XLS)
			DeliverCallDetailXLS = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Call_Detail_XLS)
			DeliverCallDetailTabDelimited = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Call_Detail_Tab_Delimited)
			DeliverOneTimeChargesTabDelimited = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.One_Time_Charges_Tab_Delimited)
			DeliverRecurringChargesTabDelimited = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Recurring_Charges_Tab_Delimited)
			DeliverBillXml = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Report_To_Xml)
			DeliverCombinedBillXLS = ReadFlag(row, BaseBillingReportGenerationPreference.Fields.Combined_Detail_XLS)
		End Sub

		Private Shared Function ReadFlag(ByVal row As DataRow, ByVal whichField As BaseBillingReportGenerationPreference.Fields) As Boolean
			If row Is Nothing Then Return False
			Dim value As Object = row(whichField.ToString)
			If value Is Nothing OrElse value Is DBNull.Value Then Return False
			Return CBool(value)
		End Function

		''' <summary>
		''' The call records (View.CallRecordList) of HelperBillRecord's billed history record. The
		''' caller disposes the reader.
		''' </summary>
		Public Function GetReportData_CallRecords_Datareader() As System.Data.Common.DbDataReader
			Dim loader As New CallRecordsByBill
			Return loader.ExecuteReader(HelperBillRecord.Values.BilledHistoryGUID)
		End Function

		''' <summary>
		''' Loads the default billing report generation settings of one account type.
		''' </summary>
		Private Class SettingsByAccountType
			Inherits BaseSchemaCommand(Of BillingReportGenerationPreferenceSystem)

			Public Sub New()
				InitCommand()
			End Sub

			Public Function LoadTable(ByVal accountType As BillingAccount.Account_Type) As DataTable
				m_dbCommand.Parameters(0).Value = CByte(accountType)
				Return DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
			End Function

			Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
				AddSelectClause(sqlBuilder)
				sqlBuilder.AddFromClause()
				sqlBuilder.AddRawSQLText(Sch.TableName)
				sqlBuilder.AddWhereClause()
				sqlBuilder.AddSQLExpression(Sch(BillingReportGenerationPreferenceSystem.AdditionalFields.AccountType), "=", CByte(0), System.Data.DbType.Byte)
			End Sub
		End Class

		''' <summary>
		''' Loads the call records of one billed history record.
		''' </summary>
		Private Class CallRecordsByBill
			Inherits DataLoaderByGUID(Of View.CallRecordList)

			Protected Overrides ReadOnly Property FnSearchGuid As String
				Get
					Return View.CallRecordList.Fields.BilledHistoryGUID.ToString
				End Get
			End Property
		End Class


		''' <summary>
		''' Loads billing report generation settings by account
		''' </summary>
		''' <remarks></remarks>
		Private Class SettingsByAccount
			Inherits DataLoaderByGUID(Of BillingReportGenerationPreferenceAccount)

			''' <summary>
			''' The loader matches rows on the AccountGUID column, so each lookup returns the
			''' settings stored for the given account.
			''' </summary>
			Protected Overrides ReadOnly Property FnSearchGuid As String
				Get
					Return Sch(AdditionalFields.AccountGUID)
				End Get
			End Property
		End Class

	End Class
End Namespace
