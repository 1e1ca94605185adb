' Defines an aggregate view over CallRecord that gives one row per bill and call type, with summed
' duration, summed cost and a call count. GetFields tags each field with an aggregate kind.
' CreateViewSelectQueryText passes the same cached collection both to CreateSelectClause and to
' CreateGroupByClause, with FROM and the CallRecord table name appended between them.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class PortalCallsByCallType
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
				Dim tableCallRecord As New CallRecord()
				Dim sb As New StringBuilder(1024)
				' ViewFields is read here, so the first call builds and caches the field list that
				' the GROUP BY call then reuses.
				sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing))
				sb.Append(FROM)
				sb.Append(tableCallRecord.TableName)
				sb.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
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
		''' Suppose one bill has three calls of one type lasting 2, 3 and 5, costing 1, 1 and 2.
		''' They become one row with Total_Duration 10, Total_Cost 4 and Total_Calls 3.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim tableCallRecord As New CallRecord()

			m_DbFields = New DBFieldCollection()

			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.BilledHistoryGUID),
				Fields.BilledHistoryGUID.ToString(),
				DBField.SqlAggregateType.Group)

			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.Call_Type),
				Fields.Call_Type.ToString(),
				DBField.SqlAggregateType.Group)

			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.Duration),
				Fields.Total_Duration.ToString(),
				DBField.SqlAggregateType.Sum)

			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.Cost),
				Fields.Total_Cost.ToString(),
				DBField.SqlAggregateType.Sum)

			' Counting the record GUID gives the number of call records in each group.
			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.GUID),
				Fields.Total_Calls.ToString(),
				DBField.SqlAggregateType.Count)

			' The billing period the portal asks for is the bill (018 PortalCallsByCallType filters on it).
			m_DbFields.Add(
				New CallRecord().DBFieldItem(CallRecord.Fields.BilledHistoryGUID),
				Fields.BillingPeriodGUID.ToString(),
				DBField.SqlAggregateType.Group)

			' Two grouped fields read the same BilledHistoryGUID column, so the second adds no
			' further split. In each output row, BillingPeriodGUID equals BilledHistoryGUID.
			Return m_DbFields
		End Function

		''' <summary>
		''' The field list is built once per instance; the select and group-by calls both receive
		''' this same collection.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' The key is the member name, which GetFields also used as the alias.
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
		    Call_Type
		    Total_Duration
		    Total_Cost
		    Total_Calls
		    BillingPeriodGUID
		    ChargeType
		    BILLING_ACCOUNT_GUID
		End Enum
	End Class
End Class
End Namespace
