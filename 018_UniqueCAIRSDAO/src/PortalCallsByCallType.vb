' Serves portal call-charge lists grouped by call type. Settings points the base class at the
' call-type view, filtered by billing period and sorted by call type, and uses the list display
' for insert/update as well. ManageCustomActionKey routes three list keys. One runs a raw select
' against the view for a billing period and stores the DataSet in the model state. The other two
' build an AND search over a manager view, by subscriber or by billing account plus bill dates,
' and hand it to the base DoList with different display keys.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Public Class PortalCallsByCallType
	Inherits DAOBase

#Region " Constructor "
	Public Sub New()
		MyBase.New(PortalCallsByCallType.Settings)
	End Sub
#End Region

#Region " Settings "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Setup Display settings
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Private Shared Function Settings() As DAOBaseHelper
		Dim dbh As New DAOBaseHelper(New Actions.PortalCallsByCallType(), "Bill Total")

		dbh.ParentGuidFieldName = View.PortalCallsByCallType.Fields.BillingPeriodGUID.ToString()
		dbh.PrimarySortField = View.PortalCallsByCallType.Fields.Call_Type.ToString()
		dbh.SourceSchema = New View.PortalCallsByCallType()
		dbh.Displays.InsertUpdate = Keys.PortalCallsByCallType.List
		dbh.Displays.List = Keys.PortalCallsByCallType.List

		Return dbh
	End Function

#End Region

#Region " Custom Action Keys "
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Catches custom keys of the DAO
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks>
	''' GETCALLCHARGES: Go to Do_GetCallCharges.
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

		' Unmatched keys fall through to the base handler.
		Select Case p_modelState.ActionKey
			Case "PortalCallsByCallType.LIST.GetCallCharges"

				Do_GetCallCharges(p_modelState)

			Case "PortalCallsByCallType.LIST.GetCallChargesForSMAllAcc"

				Do_GetCallChargesForSMAllAcc(p_modelState)

			Case "PortalCallsByCallType.LIST.GetCallChargesForShowAll"

				Do_GetCallChargesForShowAll(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)

		End Select

	End Sub

#End Region

#Region " Do Get the list "

	Private Sub Do_GetCallCharges(ByVal modelState As ModelState)

		Dim daoHelper As New DAOHelper()
		Dim commandBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
		Dim dbCmd As Data.Common.DbCommand
		Dim schema As New View.PortalCallsByCallType()

		' The billing period GUID must be present under the search ID key in GUID form; a missing
		' entry or malformed string throws before any query is built.
		Dim billingPeriodGUID = New Guid(modelState.HashTable.Item(Search.PortalCallsByCallType.SearchById).ToString())

		' The query reads every view column, as SELECT * FROM <view> WHERE <billing period column>
		' = <value>, with the GUID handed to the builder together with its Guid type rather than
		' spliced in as text.
		commandBuilder.AddRawSQLText("SELECT * FROM ")
		commandBuilder.AddRawSQLText(schema.ViewName & " WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(View.PortalCallsByCallType.Fields.BillingPeriodGUID), " = ", schema.Fn(View.PortalCallsByCallType.Fields.BillingPeriodGUID, False), billingPeriodGUID, Data.DbType.Guid)

		dbCmd = commandBuilder.BuildDbCommand()
		' CommandTimeout is in seconds, so this query may run up to 2000 seconds before the
		' provider abandons it.
		dbCmd.CommandTimeout = 2000

		Dim ds As Data.DataSet = daoHelper.DB.ExecuteDataSet(dbCmd)
		' The result reaches the caller through the model state under the data set key, not
		' through a return value.
		modelState.HashTable.Add(Utilities.ModelState.Key_DataSet, ds)

	End Sub

	Private Sub Do_GetCallChargesForSMAllAcc(ByVal modelState As ModelState)
		' Subscriber GUID and both dates arrive as strings; Convert.ToDateTime parses the dates
		' under the current culture and throws on text it cannot read.
		Dim subscriberGUID = New Guid(modelState.HashTable.Item(Search.PortalCallTypesForManager.SubscriberGuid).ToString())
		Dim fromDate As DateTime = Convert.ToDateTime(modelState.HashTable.Item(Search.PortalCallTypesForManager.FromDate).ToString())
		Dim toDate As DateTime = Convert.ToDateTime(modelState.HashTable.Item(Search.PortalCallTypesForManager.ToDate).ToString())

		Dim sc As New View.PortalCallTypesForManager()
		' All three conditions are ANDed and the dates are equality tests, so only rows whose bill
		' from and bill to dates equal the supplied values exactly will match; this is not a range
		' search.
		Dim grpSearch As New Search.Group(SearchOperator.[AND])
		grpSearch.AddItemToSearch(New Search.Item(sc.FnAdditional(View.PortalCallTypesForManager.AdditionalFields.SubscriberGuid), "=", subscriberGUID, Data.DbType.Guid))
		grpSearch.AddItemToSearch(New Search.Item(sc.FnAdditional(View.PortalCallTypesForManager.AdditionalFields.Bill_From_Date), "=", fromDate, Data.DbType.DateTime))
		grpSearch.AddItemToSearch(New Search.Item(sc.FnAdditional(View.PortalCallTypesForManager.AdditionalFields.Bill_To_Date), "=", toDate, Data.DbType.DateTime))

		DoList(modelState, grpSearch, Keys.PortalCallTypesForManager.List, Nothing)
	End Sub

	Private Sub Do_GetCallChargesForShowAll(modelState As ModelState)
		' Same filter as the subscriber variant, but keyed on billing account GUID and listed with
		' the display key that includes the account GUID.
		Dim bacGUID = New Guid(modelState.hashtable.Item(Search.PortalCallTypesForManager.BacGUID).ToString())
		Dim fromDate As DateTime = Convert.ToDateTime(modelState.HashTable.Item(Search.PortalCallTypesForManager.FromDate).ToString())
		Dim toDate As DateTime = Convert.ToDateTime(modelState.HashTable.Item(Search.PortalCallTypesForManager.ToDate).ToString())

		Dim sc As New View.PortalCallTypesForManager()
		Dim grpSearch As New Search.Group(SearchOperator.[AND])
		grpSearch.AddItemToSearch(New Search.Item(sc.FnAdditional(View.PortalCallTypesForManager.AdditionalFields.BillingAccountGUID), "=", bacGUID, Data.DbType.Guid))
		grpSearch.AddItemToSearch(New Search.Item(sc.FnAdditional(View.PortalCallTypesForManager.AdditionalFields.Bill_From_Date), "=", fromDate, Data.DbType.DateTime))
		grpSearch.AddItemToSearch(New Search.Item(sc.FnAdditional(View.PortalCallTypesForManager.AdditionalFields.Bill_To_Date), "=", toDate, Data.DbType.DateTime))

		DoList(modelState, grpSearch, Keys.PortalCallTypesForManager.ListWithAccountGuid, Nothing)
	End Sub

#End Region

End Class
