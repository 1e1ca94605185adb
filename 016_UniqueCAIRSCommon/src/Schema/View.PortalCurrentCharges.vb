' Lists each BilledHistory row's GUID and three charge totals under view aliases.
' CreateViewSelectQueryText appends FROM and the billed history table after the select clause,
' with no grouping or filter, so the view has one row per billed-history row. The fields are built
' by BillingFieldHelper in GetFields and cached in m_DbFields through ViewFields.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class PortalCurrentCharges
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties()
			properties.ActionClass.Add("BillingAccount")
			properties.ActionClass.Add("Subscribers")
			Return properties
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim billedHistoryTable As New BilledHistory
				Dim sb As New StringBuilder(1024)
				' ViewFields is read here, so the first query build also fills the field cache.
				sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing))

				sb.Append(FROM)
				sb.Append(billedHistoryTable.TableName)

				Return sb.ToString()
			End Get
		End Property


		Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return String.Concat(ViewNameShared, ".", whichField.ToString())
				Else
					Return whichField.ToString()
				End If
			End Get
		End Property

		''' <summary>
		''' A single BillingFieldHelper supplies every field, so the column logic for these charges
		''' sits in that helper rather than here.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim billingHelper As New BillingFieldHelper()

			m_DbFields = New DBFieldCollection()
			' SchHistory returns the GUID field of BilledHistory, and Add pairs it with the alias
			' BilledHistoryGUID.
			m_DbFields.Add(
				billingHelper.SchHistory(BilledHistory.Fields.GUID),
				Fields.BilledHistoryGUID.ToString())

			' Here the helper receives the alias itself and returns a finished field, so Add takes
			' one argument. Each Non_Mission_Funded_* column surfaces under a Total_* alias.
			m_DbFields.Add(billingHelper.CreateNotNullNumberField(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge, Fields.Total_OneTime_Charge.ToString()))
			m_DbFields.Add(billingHelper.CreateNotNullNumberField(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge, Fields.Total_Recurring_Charge.ToString()))
			m_DbFields.Add(billingHelper.CreateNotNullNumberField(BilledHistory.Fields.Non_Mission_Funded_Call_Charge, Fields.Total_Call_Charge.ToString()))

			Return m_DbFields

		End Function

		''' <summary>
		''' The first read builds the list; later reads return the same collection.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Fields.Total_Call_Charge looks up the key "Total_Call_Charge", the alias given in
		''' GetFields.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		Public Enum Fields
		    BilledHistoryGUID
		    Total_OneTime_Charge
		    Total_Recurring_Charge
		    Total_Call_Charge
		    BillSummaryGuid
		End Enum
	End Class
End Class
End Namespace
