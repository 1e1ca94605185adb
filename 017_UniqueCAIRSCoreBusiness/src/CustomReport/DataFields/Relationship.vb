' Each method fills in the lookup table name and the display field on the CellDataProperties it is
' given, one pairing per kind of related record. Nothing is returned, and no other member is set.
Namespace CustomReport.DataFields
	Public Class Relationship
		Public Sub New()
		End Sub

		''' <summary>
		''' Account relationship:  BillingAccount table column 1 is required
		''' </summary>
		''' <param name="sourceData"></param>
		''' <remarks></remarks>
		Public Sub Account(ByVal sourceData As Transfer.Data.CellDataProperties)
			sourceData.RelatedLookupTableName = Common.Schema.BillingAccount.TblName
			sourceData.RelatedDisplayField = Common.Schema.BillingAccount.Fields.Account_Number.ToString
		End Sub

		Public Sub CustomerCode(ByVal sourceData As Transfer.Data.CellDataProperties)
			' Some table names are string literals while others come from a schema TblName
			' constant; field names are produced by calling ToString on the schema Fields members.
			sourceData.RelatedLookupTableName = "BillingCustomerCode"
			sourceData.RelatedDisplayField = Common.Schema.BillingCustomerCode.Fields.Customer_Code.ToString
		End Sub

		Public Sub Site(ByVal sourceData As Transfer.Data.CellDataProperties)
			sourceData.RelatedLookupTableName = "Site"
			sourceData.RelatedDisplayField = Common.Schema.Site.Fields.Site.ToString
		End Sub

		Public Sub Subscriber(ByVal sourceData As Transfer.Data.CellDataProperties)
			' Subscribers are displayed by last name only.
			sourceData.RelatedLookupTableName = "SubscriberMain"
			sourceData.RelatedDisplayField = Common.Schema.SubscriberMain.Fields.Last_Name.ToString
		End Sub

		Public Sub TCO(ByVal sourceData As Transfer.Data.CellDataProperties)
			sourceData.RelatedLookupTableName = Common.Schema.TCOMain.TblName
			sourceData.RelatedDisplayField = Common.Schema.TCOMain.Fields.BTN.ToString
		End Sub

		Public Sub Organization(ByVal sourceData As Transfer.Data.CellDataProperties)
			sourceData.RelatedLookupTableName = "OrgData"
			sourceData.RelatedDisplayField = Common.Schema.OrgData.Fields.OrgShortName.ToString
		End Sub

		Public Sub WorkOrderOrTrouble(ByVal sourceData As Transfer.Data.CellDataProperties)
			' Work orders and trouble records share this one pairing on Work_Order_Main, displayed
			' by Order_Number.
			sourceData.RelatedLookupTableName = "Work_Order_Main"
			sourceData.RelatedDisplayField = Common.Schema.WorkOrderMain.Fields.Order_Number.ToString
		End Sub
	End Class
End Namespace
