' Builds a database view over the BilledHistory table that groups rows by their GUID and sums a
' non-mission charge expression into Total_Charges. ViewFields builds the column collection once
' through GetFields and caches it in m_DbFields. CreateViewSelectQueryText and ViewFieldItem both
' read that cached collection.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class PortalCurrentChargesTotal
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		Public Sub New()
		End Sub

		''' <summary>
		''' Each call returns a new properties object listing the two action classes.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties()
			properties.ActionClass.Add("BillingAccount")
			properties.ActionClass.Add("Subscribers")
			Return properties
		End Function

		''' <summary>
		''' Groups on the BilledHistory GUID. If that GUID is unique per row, each group holds one
		''' bill, and Total_Charges equals that bill's non-mission charge. For example, a bill whose
		''' charge is 12.50 gives 12.50.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				' The instance is created only so its TableName can be read for the FROM clause.
				Dim billedHist As New BilledHistory
				Dim sb As New StringBuilder(1024)
				' The select and group-by clauses both come from ViewFields, so the grouped GUID
				' and the summed charge always agree with the field list.
				sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing))
				sb.Append(FROM)
				sb.Append(billedHist.TableName)
				sb.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
				Return sb.ToString()
			End Get
		End Property

		''' <summary>
		''' Returns the enum member's name, prefixed with the view name and a dot when asked;
		''' Total_Charges with True gives the view name plus ".Total_Charges".
		''' </summary>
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
		''' Assigns the cache itself as well as returning it, and each call replaces any earlier
		''' collection.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim billingHelper As New BillingFieldHelper()

			m_DbFields = New DBFieldCollection()
			' Column aliases are the enum member names, so lookups by Fields value match them.
			m_DbFields.Add(
				billingHelper.SchHistory(BilledHistory.Fields.GUID),
				Fields.BilledHistoryGUID.ToString(),
				DBField.SqlAggregateType.Group)

			' This is the same helper expression as Non_Mission_Funded_Charge in
			' PortalRunningBalance, summed here under the Group key.
			m_DbFields.Add(
				billingHelper.CreateNonMissionChargeField(),
				Fields.Total_Charges.ToString(),
				DBField.SqlAggregateType.Sum)

			Return m_DbFields

		End Function

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' Builds the collection through ViewFields when needed, then looks the column up
				' by the enum member's name.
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
		    Total_Charges
		    BILLING_ACCOUNT_GUID
		End Enum
	End Class
End Class
End Namespace
