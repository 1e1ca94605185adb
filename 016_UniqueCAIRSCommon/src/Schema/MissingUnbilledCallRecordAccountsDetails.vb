' Builds a view of unbilled call records that no billing-account assignment covers on the call
' date. CreateViewSelectQueryText writes the outer SELECT from CallRecordList, then an OUTER APPLY
' subquery aliased InnerQuery that looks for a matching BilledAssignment, then the outer WHERE.
' These three steps must run in that order because each one appends to the same StringBuilder. The
' view reuses CallRecordList's fields, so it exposes the same columns as that view, and it reports
' CallRecordList as its dependent view.
Imports System.Text
Imports Unique.Cairs.APIBase
Imports Unique.CUtil
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

	Partial Public Class MissingUnbilledCallRecordAccountsDetails
		Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

		Public Sub New()

		End Sub

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("ActiveCalls")
			Return metaProps
		End Function

		Private Function GetFields() As DBFieldCollection
			' actions are not entirely consistent regarding using aggregates, so to
			' keep from having to have two or more implementations of each action, we
			' always use the same view of the data.  So we use the card fields as borrowed from
			' the CallRecordCard View
			Dim CallRecordCard As New CallRecordList
			' Takes CallRecordList's field collection, which matches the view.* projection of the
			' outer SELECT.
			Return CallRecordCard.ViewFields
		End Function

		Private Function AddField(whichField As CallRecord.Fields, dataType As System.Type, Optional aggregateType As DBField.SqlAggregateType = DBField.SqlAggregateType.GroupBy) As DBField

			Dim fld As New DBField("", whichField.ToString, whichField.ToString, dataType, Nothing, Nothing, Nothing, False, Nothing, Nothing)
			fld.SqlAggregateTypeValue = aggregateType
			fld.IncludeTableNameWhenBuildingTextForDbView = False

			Return fld

		End Function

		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim sbSelectQuery As New System.Text.StringBuilder(1024)

				AddOuterSelectFromClause(sbSelectQuery, databaseType)
				CreateInnerQuery(sbSelectQuery)
				AddOuterWhereClause(sbSelectQuery)

				Return sbSelectQuery.ToString()

			End Get
		End Property

		''' <summary>
		''' Writes SELECT followed by the CallRecordList view name, a dot and *, then FROM that same
		''' view; the OUTER APPLY is appended straight after, so it can refer to the outer row.
		''' </summary>
		Private Sub AddOuterSelectFromClause(str As System.Text.StringBuilder, databaseType As DBField.EnumDBType)
			Dim crl As New CallRecordList

			str.Append([SELECT])
			str.Append(" ")
			str.Append(crl.ViewName)
			str.Append(". * ")
			str.Append(FROM)
			str.Append(crl.ViewName)

		End Sub

		Private Sub AddOuterWhereClause(str As System.Text.StringBuilder)
			Dim crl As New CallRecordList

			' OUTER APPLY keeps every outer row and gives InnerQuery.GUID a NULL value when the
			' subquery finds no assignment, so this test acts as an anti-join: rows with any
			' match, even several, drop out. Only rows whose IsBilled compares equal to the text
			' False are kept.
			str.Append(WHERE)
			str.Append("InnerQuery.GUID")
			str.Append(" is NULL AND ")
			str.Append(crl.Fn(Schema.View.CallRecordList.Fields.IsBilled, True))
			str.Append(" = 'False'")

		End Sub

		Private Sub CreateInnerQuery(str As System.Text.StringBuilder)

			' OUTER APPLY, rather than a join, lets the subquery refer to the current
			' CallRecordList row's Extension and Date_Called.
			str.Append(OUTERAPPLY)
			str.Append("(")
			CreateInnerQuery_AddSelectFieldList(str)
			CreateInnerQuery_AddFrom(str)
			CreateInnerQuery_AddWhere(str)
			str.Append(CLOSEPAR)
			str.Append([AS])
			str.Append(mc_innerQueryName)

		End Sub

		Private Sub CreateInnerQuery_AddSelectFieldList(str As System.Text.StringBuilder)
			Dim bilAssign As New BilledAssignment
			Dim bas As New BilledAssignmentAccounts

			str.Append([SELECT])

			' Only the assignment GUID is selected; the outer WHERE reads it as InnerQuery.GUID,
			' so renaming or dropping it breaks that test.
			str.Append(bilAssign.Fn(BilledAssignment.Fields.GUID, True))
		End Sub


		Private Sub CreateInnerQuery_AddFrom(str As System.Text.StringBuilder)
			Dim bilAssign As New BilledAssignment
			Dim bas As New BilledAssignmentAccounts

			str.Append(FROM)
			' create join between billedassignment and billedassignmentaccount
			str.Append(SQLInnerJoin(bilAssign.TableName, bilAssign.Fn(BilledAssignment.Fields.GUID, False),
									bas.TableName, bas.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), True, Nothing, False))

			'FROM BilledAssignment
			'INNER JOIN BilledAssignmentAccounts ON BilledAssignment.GUID = BilledAssignmentAccounts.BilledAssignmentGUID
		End Sub

		''' <summary>
		''' An assignment matches when its Item_Number_or_Name equals the call's Extension, its
		''' Item_Type is Billing_Account, and the call date falls in the account's billing range. A
		''' NULL Billing_End_Date leaves the range open, so any call on or after Billing_Start_Date
		''' then matches.
		''' </summary>
		Private Sub CreateInnerQuery_AddWhere(str As System.Text.StringBuilder)
			Dim bilAssign As New BilledAssignment
			Dim crl As New CallRecordList
			Dim bas As New BilledAssignmentAccounts

			' WHERE BilledAssignment.Item_Number_or_Name = CallRecordDetail.Ext 
			str.Append(WHERE)
			str.Append(SQLCompareFieldExpr(bilAssign.Fn(BilledAssignment.Fields.Item_Number_or_Name, True), crl.Fn(Schema.View.CallRecordList.Fields.Extension, True), False, "="))

			str.Append("  AND  ")

			str.Append(SQLCompareFieldExpr(crl.Fn(Schema.View.CallRecordList.Fields.Date_Called, True), bas.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True), False, ">="))

			str.Append("  AND  ")

			str.Append(SQLCompareFieldExpr(bilAssign.Fn(BilledAssignment.Fields.Item_Type, True), CStr(CByte(DTO.Table.BilledAssignment.ItemType.Billing_Account)), False, "="))


			' The parentheses keep the OR from splitting the whole chain of ANDs.
			str.Append("  AND  (")

			str.Append(SQLCompareFieldExpr(crl.Fn(Schema.View.CallRecordList.Fields.Date_Called, True),
										   bas.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True), False, "<="))
			str.Append("  OR  ")
			str.Append(bas.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True) & " IS NULL")

			str.Append(")")

			'		  AND
			'    BilledAssignment.Item_Type = 12 AND 
			'                    (CallRecordDetail.Date_Called <= BilledAssignmentAccounts.Billing_End_Date OR BilledAssignmentAccounts.Billing_End_Date IS NULL)
		End Sub

		''' <summary>
		''' With includeViewName True the name gets MissingUnbilledCallRecordAccountsDetails and a
		''' dot as prefix; the names come from CallRecord.Fields.
		''' </summary>
		Public ReadOnly Property Fn(whichField As CallRecord.Fields, Optional includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "MissingUnbilledCallRecordAccountsDetails." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If
			End Get
		End Property

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' Caches the CallRecordList fields on first access and reuses them afterwards.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(whichField As CallRecord.Fields) As DBField
			Get
				' populate the list if it hasn't already been done
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields

				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		''' <summary>
		''' Reports CallRecordList because the generated query selects from that view and filters on
		''' it.
		''' </summary>
		Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
			Dim list As New List(Of IClsDatabaseView)
			list.Add(New CallRecordList)

			Return list

		End Function

		''' <summary>Alias of the OUTER APPLY query; AddOuterWhereClause names it as InnerQuery.</summary>
		Private Const mc_innerQueryName As String = "InnerQuery"
	End Class
End Class
End Namespace
