Imports Unique.CAIRS.Common.Schema.BillingReportGenerationPreferenceAccount
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing
	Public Class ReportGenerationSettings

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
