' Sets up two data-access objects, each by passing a settings helper from a shared Settings
' function to the DAOBase constructor: account status change configuration sorted by account
' status, and late payment history read from a view and tied to a billing account through its
' parent GUID field.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Public Class AccountStatusConfiguration
	Inherits DAOBase

#Region "Methods"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		Dim rVal As New DAOBaseHelper(New Common.Actions.AccountStatusConfiguration, "Account Status Change Configuration")
		rVal.PrimarySortField = Common.Schema.AccountStatusConfiguration.Fields.Account_Status.ToString
		rVal.SourceSchema = New Common.Schema.AccountStatusConfiguration()
		rVal.Displays.InsertUpdate = GetType(AccountStatusConfiguration).Name & ".List"
		rVal.Displays.List = GetType(AccountStatusConfiguration).Name & ".List"

		Return rVal
	End Function
#End Region

End Class

Public Class AccountLatePaymentHistory
	Inherits DAOBase

#Region "Methods"

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		Dim rVal As New DAOBaseHelper(New Common.Actions.AccountLatePaymentHistory, "Account Late Payment History")
		Dim table As New Common.Schema.View.AccountLatePaymentHistory
		' Appending DESC to the qualified field name lists the most recent action first.
		rVal.PrimarySortField = table.Fn(Common.Schema.LatePaymentActionHistory.Fields.Action_Date) & " DESC"
		rVal.SourceSchema = table
		rVal.ParentGuidFieldName = table.Fn(Common.Schema.LatePaymentActionHistory.Fields.BillingAccountGUID)
		rVal.Displays.InsertUpdate = Common.Display.Keys.LatePaymentHistory.InsertUpdate
		rVal.Displays.List = Common.Display.Keys.LatePaymentHistory.List

		Return rVal
	End Function
#End Region

End Class
