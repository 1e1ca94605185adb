' Defines an aggregate view over CallRecord that gives one row per bill, extension and call type,
' with summed duration, summed cost and a call count. GetFields marks three fields as grouping
' keys and three as aggregates. CreateViewSelectQueryText feeds the cached list to
' CreateSelectClause and CreateGroupByClause around a FROM on the CallRecord table.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class PortalCallsByExtension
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
				' ViewFields builds the cache on first use; the same collection is handed to
				' CreateGroupByClause below.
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
		''' Bill, extension and call type form the grouping key. Suppose extension E on one bill has
		''' four calls of type X with costs 1, 2, 2 and 5. They collapse into a single row with
		''' Total_Cost 10 and Total_Calls 4, while a call of type Y on E forms a separate row.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim tableCallRecord As New CallRecord()

			m_DbFields = New DBFieldCollection()

			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.BilledHistoryGUID),
				Fields.BilledHistoryGUID.ToString(),
				DBField.SqlAggregateType.Group)

			' Adding Extension as a group key splits each bill and call-type group by extension.
			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.Extension),
				Fields.Extension.ToString(),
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

			' Counting the record GUID gives the number of call records per extension and type.
			m_DbFields.Add(
				tableCallRecord(CallRecord.Fields.GUID),
				Fields.Total_Calls.ToString(),
				DBField.SqlAggregateType.Count)

			Return m_DbFields
		End Function

		''' <summary>
		''' Lazy cache: GetFields runs only while m_DbFields is Nothing.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' The lookup goes by member name, the same string GetFields passed as the alias.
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
		    Extension
		    Call_Type
		    Total_Duration
		    Total_Cost
		    Total_Calls
		    BillingPeriodGUID
		    CallDirection
		End Enum
	End Class
End Class
End Namespace
