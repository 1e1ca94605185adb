' Builds the SQL select text and field metadata for a set of database views. The three
' vendor-import call-detail classes share one field list from VendorImportCallDetailAll. The
' unbilled variant selects imported call records that have no billing run, matched to billed
' assignments and their customer-code associations. The billed variant selects billing-period call
' rows joined to runs, import files and exchange rates. The call-totals, task and hardware lists
' each assemble their own columns and joins. Each class fills m_DbFields on first use, and each
' query getter appends SELECT, then FROM and joins, then any WHERE or GROUP BY to one
' StringBuilder in that order.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
Partial Public Class View

	Partial Public Class VendorImportCallDetailAll : Implements IClsDatabaseView, Utilities.IClsDataDefinition


#Region "View Select Query Script Generation Function"

		''' <summary>
		''' Writes the unbilled statement: the select list from GetFields_Unbilled, then a FROM
		''' clause starting at the call-record table, then the WHERE added by CreateView_AddSearch.
		''' One QuerySchema instance supplies the table and column references for the select list,
		''' the hand-written joins, the helper joins and the filter.
		''' </summary>
		Friend Shared Sub CreateSelectFromUnbilled(ByVal str As StringBuilder, ByVal databaseType As Utilities.DBField.EnumDBType)
			Dim tableSeqs As New QuerySchema

			' The select list must be appended before FROM. GetFields_Unbilled receives tableSeqs,
			' so its columns refer to the same table objects used in the joins.
			str.Append( _
			 CreateSelectClause(GetFields_Unbilled(tableSeqs), databaseType) _
			 )

			str.Append(FROM)
			' j is built on str itself, so the joins added through it later extend the FROM clause
			' after the hand-written joins. They branch out to customer code, site, subscriber and
			' organization from the association, to import file, invoice and vendor from the call
			' record, and to the exchange-rate detail and main tables.
			Dim j As New DAOSqlJoin(str)
			' These two joins carry conditions beyond a single key match. A call record meets a
			' billed assignment when its Extension equals Item_Number_or_Name and Item_Type equals
			' the literal 12. The assignment meets an association only when the call date lies
			' inside the association's billing window, where a null start or end leaves that side
			' open. Example: a call on the 10th matches an association starting on the 1st with no
			' end, but not one that ended on the 5th. Because both are left outer joins, the call
			' row is kept either way, with null association columns.
			str.Append( _
			 String.Format( _
				 "{0}" & vbCrLf & _
				 "						LEFT OUTER JOIN {1} " & vbCrLf & _
				 "							ON {2} = {3} " & vbCrLf & _
				 "							AND {4} = {5}" & vbCrLf & _
				 "						LEFT OUTER JOIN {6} " & vbCrLf & _
				 "							ON {7} " & vbCrLf & _
				 "							= {8} " & vbCrLf & _
				 "							AND ({9} IS NULL " & vbCrLf & _
				 "								OR {10} " & vbCrLf & _
				 "								<= {11})" & vbCrLf & _
				 "							AND ({12} IS NULL " & vbCrLf & _
				 "								OR {13} " & vbCrLf & _
				 "								>= {14})", _
				 tableSeqs.CallRecord.TableName, _
				 tableSeqs.BilledAssignment.TableName, _
				 tableSeqs.CallRecord.Fn(Unique.CAIRS.Common.Schema.VendorImportedCallRecord.Fields.Extension, True), _
				 tableSeqs.BilledAssignment.Fn(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.Item_Number_or_Name, True), _
				 tableSeqs.BilledAssignment.Fn(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.Item_Type, True), _
				 CByte(12), _
				 tableSeqs.Assoc.TableName, _
				 tableSeqs.BilledAssignment.Fn(Unique.CAIRS.Common.Schema.BilledAssignment.Fields.GUID, True), _
				 tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID, True), _
				 tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True), _
				 tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True), _
				 tableSeqs.CallRecord.Fn(Unique.CAIRS.Common.Schema.VendorImportedCallRecord.Fields.Call_Date_and_Time, True), _
				 tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True), _
				 tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True), _
				 tableSeqs.CallRecord.Fn(Unique.CAIRS.Common.Schema.VendorImportedCallRecord.Fields.Call_Date_and_Time, True) _
				 )
			 )


			'join, Left Outer Join, z.CustomerCode, z.CustomerCodeBilledAssignmentAssoc, z.CustomerCodeGUID, z.BillingCustomerCode, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.Assoc.TableName, tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), _
			tableSeqs.CustomerCode.TableName, tableSeqs.CustomerCode.Fn(Unique.CAIRS.Common.Schema.BillingCustomerCode.Fields.GUID))

			'join, Left Outer Join, z.CustomerCodeBilledAssignmentAssoc, z.SiteGUID, z.Site, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.Assoc.TableName, tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.SiteGUID), _
			tableSeqs.Site.TableName, tableSeqs.Site.Fn(Unique.CAIRS.Common.Schema.Site.Fields.GUID))

			'join, Left Outer Join, z.CustomerCodeBilledAssignmentAssoc, z.SubscriberMain, z.SubscriberGUID, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.Assoc.TableName, tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.SubscriberGUID), _
			tableSeqs.SubscriberMain.TableName, tableSeqs.SubscriberMain.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.GUID))

			'join, Left Outer Join, z.CustomerCodeBilledAssignmentAssoc, z.OrganizationGUID, z.OrgData, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.Assoc.TableName, tableSeqs.Assoc.Fn(Unique.CAIRS.Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID), _
			tableSeqs.OrganizationPath.TableName, tableSeqs.OrganizationPath.Fn(Unique.CAIRS.Common.Schema.OrgData.Fields.GUID))

			'join, Left Outer Join, z.VendorImportedCallRecord, z.VendorInvoiceFileGUID, z.VendorInvoiceImportFile, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.CallRecord.TableName, tableSeqs.CallRecord.Fn(Unique.CAIRS.Common.Schema.VendorImportedCallRecord.Fields.VendorInvoiceFileGUID), _
			tableSeqs.File.TableName, tableSeqs.File.Fn(Unique.CAIRS.Common.Schema.VendorInvoiceImportFile.Fields.GUID))

			'join, Left Outer Join, z.VendorInvoiceImportFile, z.VendorInvoiceGUID, z.VendorInvoice, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.File.TableName, tableSeqs.File.Fn(Unique.CAIRS.Common.Schema.VendorInvoiceImportFile.Fields.VendorInvoiceGUID), _
			tableSeqs.Invoice.TableName, tableSeqs.Invoice.Fn(Unique.CAIRS.Common.Schema.VendorInvoice.Fields.GUID))

			'join, Left Outer Join, z.VendorInvoice, z.VendorGUID, z.Vendor, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.Invoice.TableName, tableSeqs.Invoice.Fn(Unique.CAIRS.Common.Schema.VendorInvoice.Fields.VendorGUID), _
			tableSeqs.Vendor.TableName, tableSeqs.Vendor.Fn(Unique.CAIRS.Common.Schema.Vendor.Fields.GUID))

			'join, Left Outer Join, z.VendorImportedCallRecord, z.CurrencyExchangeRateDetailGUID, z.CurrencyExchangeRateDetail, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.CallRecord.TableName, tableSeqs.CallRecord.Fn(Unique.CAIRS.Common.Schema.VendorImportedCallRecord.Fields.CurrencyExchangeRateDetailGUID), _
			tableSeqs.ExchangeRateDetail.TableName, tableSeqs.ExchangeRateDetail.Fn(Unique.CAIRS.Common.Schema.CurrencyExchangeRateDetail.Fields.GUID))

			'join, Left Outer Join, z.CurrencyExchangeRateDetail, z.CurrencyExchangeRateMainGUID, z.CurrencyExchangeRateMain, z.GUID, False
			j.AddLeftOuterJoin(tableSeqs.ExchangeRateDetail.TableName, tableSeqs.ExchangeRateDetail.Fn(Unique.CAIRS.Common.Schema.CurrencyExchangeRateDetail.Fields.CurrencyExchangeRateMainGUID), _
			tableSeqs.ExchangeRateMain.TableName, tableSeqs.ExchangeRateMain.Fn(Unique.CAIRS.Common.Schema.CurrencyExchangeRateMain.Fields.GUID))

			' The WHERE clause goes last, after every join, because SQL requires it to follow the
			' complete FROM clause.
			CreateView_AddSearch(tableSeqs, str)

		End Sub

		''' <summary>
		''' Restricts the rows to call records whose BillingRunGUID is null. sch must be the
		''' QuerySchema used to build the FROM clause so that the column reference matches a table
		''' in it.
		''' </summary>
		Friend Shared Sub CreateView_AddSearch(ByVal sch As QuerySchema, ByVal str As StringBuilder)

			str.Append(WHERE)
			str.Append(String.Format("{0} IS NULL", sch.CallRecord.Fn(Schema.VendorImportedCallRecord.Fields.BillingRunGUID, True)))
		End Sub

		''' <summary>
		''' Writes the billed statement from GetFields_Billed and a nested join, with no WHERE
		''' clause. The exchange-rate detail and main pair is right outer joined to the
		''' billing-period calls, which are inner joined to their run and import file. As a result,
		''' every call row that has both a run and an import file is kept, and its exchange-rate
		''' columns come back null when no matching main rate with a detail row exists.
		''' </summary>
		Friend Shared Sub CreateSelectFromBilled(ByVal str As StringBuilder, ByVal databaseType As Utilities.DBField.EnumDBType)
			Dim tableSeqs As New QuerySchema
			str.Append( _
			 CreateSelectClause(GetFields_Billed(tableSeqs), databaseType) _
			 )

			' The literal is a multi-line VB string, so its line breaks and indentation become
			' part of the SQL text. The final ON pairs ExchangeRateMain.GUID with the call's
			' CurrencyExchangeRateMainGUID, which closes the right outer join around the
			' inner-joined call group.
			str.Append(
				String.Format(" FROM {0} INNER JOIN
                         {1} ON {2} = {3} RIGHT OUTER JOIN
                         {4} INNER JOIN
                         {5} ON {6} = {7} INNER JOIN
                         {8} ON {9} = {10} ON 
                         {11} = {12}",
				 tableSeqs.ExchangeRateDetail.TableName,
				 tableSeqs.ExchangeRateMain.TableName,
				 tableSeqs.ExchangeRateDetail.Fn(Unique.CAIRS.Common.Schema.CurrencyExchangeRateDetail.Fields.CurrencyExchangeRateMainGUID, True),
				 tableSeqs.ExchangeRateMain.Fn(Unique.CAIRS.Common.Schema.CurrencyExchangeRateMain.Fields.GUID, True),
				 tableSeqs.BPICalls.TableName,
				 tableSeqs.Run.TableName,
				 tableSeqs.BPICalls.Fn(Unique.CAIRS.Common.Schema.BillingPeriodImportedCalls.Fields.BillingRunGUID, True),
				 tableSeqs.Run.Fn(Unique.CAIRS.Common.Schema.BillingPeriodRun.Fields.GUID, True),
				 tableSeqs.BPIImportFile.TableName,
				 tableSeqs.BPICalls.Fn(Unique.CAIRS.Common.Schema.BillingPeriodImportedCalls.Fields.VendorImportFileGUID, True),
				 tableSeqs.BPIImportFile.Fn(Unique.CAIRS.Common.Schema.BillingPeriodInvoiceImportFile.Fields.GUID, True),
				tableSeqs.ExchangeRateMain.Fn(Unique.CAIRS.Common.Schema.CurrencyExchangeRateMain.Fields.GUID, True),
				tableSeqs.BPICalls.Fn(Unique.CAIRS.Common.Schema.BillingPeriodImportedCalls.Fields.CurrencyExchangeRateMainGUID, True))
			)
		End Sub



#End Region

		''' <summary>
		''' Gives a column name of this view; with includeViewName it becomes ViewName, a dot and
		''' the enum member name, otherwise just the member name.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return ViewName & "." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get
		End Property

		''' <summary>
		''' Builds the field collection on the first read and keeps it in m_DbFields, so later reads
		''' return that same collection object, and any change made to it is seen by later readers.
		''' </summary>
		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Looks a field up by the enum member's name, so each field must be stored under exactly
		''' that text. Filling the cache through ViewFields lets this work even if ViewFields was
		''' never read.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString())
			End Get
		End Property

		''' <summary>
		''' Returns ViewNameShared, which is also the prefix Fn adds when includeViewName is True.
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

	End Class


	Partial Public Class VendorImportCallDetailBilled : Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "IClsDataDefinition implementation"

		''' <summary>
		''' Action classes for the billed view; the unbilled and totals views list the same three
		''' names in the same order.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("Vendor")
			props.ActionClass.Add("VendorInvoice")
			props.ActionClass.Add("BillingAccount")

			Return props
		End Function

		''' <summary>
		''' Reuses VendorImportCallDetailAll's field list, so this class exposes the same columns as
		''' the all-calls class, while its select text is built from GetFields_Billed.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection
			Return VendorImportCallDetailAll.GetFields
		End Function


#End Region

		''' <summary>
		''' Each read creates a new builder with an initial capacity of 1024 characters and passes
		''' the whole statement to CreateSelectFromBilled. Nothing is cached, so every read uses the
		''' databaseType it is given.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim str As New StringBuilder(1024)
				VendorImportCallDetailAll.CreateSelectFromBilled(str, databaseType)
				Return str.ToString
			End Get
		End Property

		''' <summary>
		''' Takes VendorImportCallDetailAll.Fields because this class shares that field list, but
		''' the prefix is this class's own ViewName.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As VendorImportCallDetailAll.Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return ViewName & "." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get
		End Property

		''' <summary>
		''' Uses the same lazy fill of m_DbFields as the all-calls class; the first read calls the
		''' shared GetFields.
		''' </summary>
		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As VendorImportCallDetailAll.Fields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString())
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

	End Class


	Partial Public Class VendorImportCallDetailUnbilled : Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "IClsDataDefinition implementation"

		''' <summary>
		''' The unbilled view declares the same three action classes as the billed view.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("Vendor")
			props.ActionClass.Add("VendorInvoice")
			props.ActionClass.Add("BillingAccount")

			Return props
		End Function

		''' <summary>
		''' Shares VendorImportCallDetailAll's field list, as the billed class does.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection

			Return VendorImportCallDetailAll.GetFields

		End Function

#End Region

		''' <summary>
		''' Passes the work to CreateSelectFromUnbilled, so this text carries the billed-assignment
		''' date-window joins and the BillingRunGUID IS NULL filter.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim str As New StringBuilder(1024)
				VendorImportCallDetailAll.CreateSelectFromUnbilled(str, databaseType)
				Return str.ToString
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal whichField As VendorImportCallDetailAll.Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return ViewName & "." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get
		End Property

		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As VendorImportCallDetailAll.Fields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString())
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

	End Class


	Partial Public Class VendorImportedVendorCallTotals : Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "Constructor and Initialization"

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("Vendor")
			props.ActionClass.Add("VendorInvoice")
			props.ActionClass.Add("BillingAccount")

			Return props
		End Function

#End Region

#Region "IClsDatabaseView implementation"

		''' <summary>
		''' Defines one row per vendor invoice: VendorInvoiceGUID is the grouping column, and the
		''' other columns aggregate that invoice's call records. Example: an invoice with two import
		''' files of 3 calls each, every call 60 seconds long, gives Total_Calls 6 and
		''' Total_Duration 360.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection

			Dim sch As New ViewSchema

			Dim dbFlds As New Utilities.DBFieldCollection

			dbFlds.Add(sch.VendorInvoiceImportFile(Table.VendorInvoiceImportFile.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString(), Utilities.DBField.SqlAggregateType.group)
			' Total_Calls counts distinct call-record GUIDs, so each call counts once however many
			' joined rows carry it.
			dbFlds.Add(sch.CallRecord(Table.VendorImportedCallRecord.Fields.GUID), Fields.Total_Calls.ToString(), Utilities.DBField.SqlAggregateType.distinctCount)
			dbFlds.Add(sch.CallRecord(Table.VendorImportedCallRecord.Fields.Duration_In_Seconds), Fields.Total_Duration.ToString(), Utilities.DBField.SqlAggregateType.sum)
			dbFlds.Add(sch.CallRecord(Table.VendorImportedCallRecord.Fields.Cost), Fields.Total_Cost.ToString(), Utilities.DBField.SqlAggregateType.sum)
			' Cost and Foreign_Currency are summed into separate columns; no conversion between
			' them happens here.
			dbFlds.Add(sch.CallRecord(Table.VendorImportedCallRecord.Fields.Foreign_Currency), Fields.Total_Foreign_Currency_Cost.ToString(), Utilities.DBField.SqlAggregateType.sum)

			Return dbFlds

		End Function

		''' <summary>
		''' Appends SELECT over the aggregated fields, then FROM with the import-file to call-record
		''' join, then GROUP BY built from the same field list. SQL needs the clauses in this order.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get

				Dim str As New StringBuilder(1024)

				str.Append( _
				 View.CreateSelectClause(ViewFields, databaseType) _
				 )

				str.Append(FROM)
				Dim fieldSeqs As New ViewSchema
				' The inner join keeps only import files that have at least one call record. An
				' invoice with no calls therefore produces no row at all, rather than a row of
				' zero totals.
				Dim j As New DAOSqlJoin(str)

				'join, Inner Join, vwVendorImportedVendorCallTotals.VendorInvoiceImportFile, vwVendorImportedVendorCallTotals.GUID, vwVendorImportedVendorCallTotals.VendorImportedCallRecord, vwVendorImportedVendorCallTotals.VendorInvoiceGUID, True
				j.AddInnerJoin(fieldSeqs.VendorInvoiceImportFile.TableName, _
												 fieldSeqs.VendorInvoiceImportFile.Fn(Table.VendorInvoiceImportFile.Fields.GUID), _
												 fieldSeqs.CallRecord.TableName, _
												 fieldSeqs.CallRecord.Fn(Table.VendorImportedCallRecord.Fields.VendorInvoiceFileGUID))


				' The GROUP BY is generated from the same ViewFields used for SELECT, and the only
				' field in it with the group aggregate type is VendorInvoiceGUID.
				str.Append(Schema.View.CreateGroupByClause(ViewFields, databaseType))

				Return str.ToString

			End Get
		End Property

		''' <summary>
		''' The qualified form uses the literal prefix "VendorImportedVendorCallTotals.", not
		''' ViewName.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "VendorImportedVendorCallTotals." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get
		End Property

		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Works because GetFields stores each column under Fields member .ToString(), the same
		''' text used as the key here.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString())
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

		''' <summary>
		''' Aggregate column names; they also serve as keys into the field collection.
		''' </summary>
		Public Enum Fields
		    VendorInvoiceGUID
		    Total_Calls
		    Total_Duration
		    Total_Cost
		    Total_Foreign_Currency_Cost
		End Enum
	End Class


	Partial Public Class GeneralTaskSimpleList : Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "Constructor and Initialization"

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("WorkOrder")

			Return props
		End Function

#End Region

#Region "IClsDatabaseView implementation"

		''' <summary>
		''' Adds eight lookup columns named by AdditionalFields, then every field of the general
		''' task table, then sets Relationship to Nothing on each field in the collection.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection

			Dim sch As New ViewSchema

			Dim dbFlds As New Utilities.DBFieldCollection

			' Each name comes from FnAdditional without the view prefix, which is the bare enum
			' name, so ViewFieldItem can find the column under that same text.
			dbFlds.Add(sch.Type(Table.GeneralTaskType.Fields.General_Task_Type), FnAdditional(AdditionalFields.General_Task_Type))
			dbFlds.Add(sch.Status(Table.GeneralTaskStatus.Fields.General_Task_Status), FnAdditional(AdditionalFields.General_Task_Status))
			dbFlds.Add(sch.OrgPath(Table.OrgData.Fields.Organization_Name), FnAdditional(AdditionalFields.Organization_Name))
			dbFlds.Add(sch.OrgPath(Table.OrgData.Fields.Organization_Path), FnAdditional(AdditionalFields.Organization_Path))
			dbFlds.Add(sch.Site(Table.Site.Fields.Site), FnAdditional(AdditionalFields.Site))
			dbFlds.Add(sch.Subscriber(Table.SubscriberMain.Fields.First_Name), FnAdditional(AdditionalFields.Subscriber_First_Name))
			dbFlds.Add(sch.Subscriber(Table.SubscriberMain.Fields.Last_Name), FnAdditional(AdditionalFields.Subscriber_Last_Name))
			dbFlds.Add(sch.Subscriber(Table.SubscriberMain.Fields.Email_Address), FnAdditional(AdditionalFields.Subscriber_Email_Address))

			' The task table's own fields follow the lookup columns in the collection.
			dbFlds.AddRange(sch.GeneralTask.DBFields)

			' This loop runs after AddRange, so it clears Relationship on the task table's fields
			' as well as on the lookup fields.
			For Each f In dbFlds
				f.Relationship = Nothing
			Next

			Return dbFlds

		End Function

		''' <summary>
		''' Builds SELECT and a FROM clause from the general task table with five left outer joins:
		''' type, status, organization, site and subscriber. A task missing any of these references
		''' still appears, with null lookup columns. No WHERE or ORDER BY is added.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get

				Dim str As New StringBuilder(1024)

				str.Append( _
				 View.CreateSelectClause(ViewFields, databaseType) _
				 )

				str.Append(FROM)
				Dim fieldSeqs As New ViewSchema
				Dim j As New DAOSqlJoin(str)

				'join, Left Outer Join, vwWorkOrders.GeneralTaskType, vwWorkOrders.TaskTypeGUID, vwWorkOrders.GUID, True
				j.AddLeftOuterJoin(fieldSeqs.GeneralTask.TableName, _
												 fieldSeqs.GeneralTask.Fn(Table.GeneralTaskMain.Fields.TaskTypeGUID), _
												 fieldSeqs.Type.TableName, _
												 fieldSeqs.Type.Fn(Table.GeneralTaskType.Fields.GUID), _
												 True)

				'join, Left Outer Join, vwWorkOrders.GeneralTaskStatus, vwWorkOrders.TaskStatusGUID, vwWorkOrders.GUID, False
				j.AddLeftOuterJoin(fieldSeqs.GeneralTask.TableName, _
												 fieldSeqs.GeneralTask.Fn(Table.GeneralTaskMain.Fields.TaskStatusGUID), _
												 fieldSeqs.Status.TableName, _
												 fieldSeqs.Status.Fn(Table.GeneralTaskStatus.Fields.GUID))

				'join, Left Outer Join, vwUltraBillComponents.OrgData, vwUltraBillComponents.OrganizationGUID, vwUltraBillComponents.GUID, False
				j.AddLeftOuterJoin(fieldSeqs.GeneralTask.TableName, _
												 fieldSeqs.GeneralTask.Fn(Table.GeneralTaskMain.Fields.OrganizationGUID), _
												 fieldSeqs.OrgPath.TableName, _
												 fieldSeqs.OrgPath.Fn(Table.OrgData.Fields.GUID))

				'join, Left Outer Join, vwUltraBillComponents.Site, z.SiteGUID, z.GUID, False
				j.AddLeftOuterJoin(fieldSeqs.GeneralTask.TableName, _
												 fieldSeqs.GeneralTask.Fn(Table.GeneralTaskMain.Fields.SiteGUID), _
												 fieldSeqs.Site.TableName, _
												 fieldSeqs.Site.Fn(Table.Site.Fields.GUID))

				' The subscriber join supplies the three Subscriber_ columns. Like the status,
				' organization and site joins, it leaves the trailing argument at its default;
				' only the type join passes True.
				j.AddLeftOuterJoin(fieldSeqs.GeneralTask.TableName, _
												 fieldSeqs.GeneralTask.Fn(Table.GeneralTaskMain.Fields.SubscriberGUID), _
												 fieldSeqs.Subscriber.TableName, _
												 fieldSeqs.Subscriber.Fn(Table.SubscriberMain.Fields.GUID))


				Return str.ToString

			End Get
		End Property

		''' <summary>
		''' Formats a Table.Hardware field name, with the literal prefix "GeneralTaskSimpleList."
		''' when includeViewName is True.
		''' </summary>
		Public ReadOnly Property FnHardware(ByVal whichField As Table.Hardware.Fields, Optional ByVal includeViewName As Boolean = False) As String

			Get
				If includeViewName Then
					Return "GeneralTaskSimpleList." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get

		End Property

		''' <summary>
		''' Returns the bare enum name by default, which is exactly the name GetFields gives each
		''' lookup column; includeViewName adds the literal class-name prefix.
		''' </summary>
		Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "GeneralTaskSimpleList." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get
		End Property

		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Takes only AdditionalFields, so only the lookup columns can be reached this way; the
		''' task table's own fields are reached through ViewFields.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString())
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

		''' <summary>
		''' Lookup column names, listed in the order GetFields adds them.
		''' </summary>
		Public Enum AdditionalFields
		    General_Task_Type
		    General_Task_Status
		    Organization_Name
		    Organization_Path
		    Site
		    Subscriber_First_Name
		    Subscriber_Last_Name
		    Subscriber_Email_Address
		End Enum
	End Class

	Partial Public Class HardwareSimpleList : Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "Constructor and Initialization"

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim props As New Meta.DBSchema.MetaSchemaProperties

			props.ActionClass.Add("Hardware")

			Return props
		End Function

#End Region

#Region "IClsDatabaseView implementation"

		''' <summary>
		''' Follows the task list's pattern: five lookup columns (type, vendor name, organization
		''' name and path, site) named by AdditionalFields, then all hardware fields, then
		''' Relationship set to Nothing on every field.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection

			Dim sch As New ViewSchema

			Dim dbFlds As New Utilities.DBFieldCollection

			dbFlds.Add(sch.Type(Table.HardwareType.Fields.Hardware_Type), FnAdditional(AdditionalFields.Hardware_Type))
			dbFlds.Add(sch.Vendor(Table.Vendor.Fields.Vendor_Name), FnAdditional(AdditionalFields.Vendor_Name))
			dbFlds.Add(sch.OrgPath(Table.OrgData.Fields.Organization_Name), FnAdditional(AdditionalFields.Organization_Name))
			dbFlds.Add(sch.OrgPath(Table.OrgData.Fields.Organization_Path), FnAdditional(AdditionalFields.Organization_Path))
			dbFlds.Add(sch.Site(Table.Site.Fields.Site), FnAdditional(AdditionalFields.Site))

			dbFlds.AddRange(sch.Hardware.DBFields)

			For Each f In dbFlds
				f.Relationship = Nothing
			Next

			Return dbFlds

		End Function

		''' <summary>
		''' Builds FROM on the hardware table with four left outer joins, so hardware with no type,
		''' vendor, organization or site still appears with null lookup columns. The type join
		''' passes True as its trailing argument; the others use the default.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get

				Dim str As New StringBuilder(1024)

				str.Append( _
				 View.CreateSelectClause(ViewFields, databaseType) _
				 )

				str.Append(FROM)
				Dim fieldSeqs As New ViewSchema
				Dim j As New DAOSqlJoin(str)

				'join, Left Outer Join, vwHardware.EquipTypes, vwHardware.EquipTypesGUID, vwHardware.GUID, True
				j.AddLeftOuterJoin(fieldSeqs.Hardware.TableName, _
												 fieldSeqs.Hardware.Fn(Table.Hardware.Fields.HardwareTypeGUID), _
												 fieldSeqs.Type.TableName, _
												 fieldSeqs.Type.Fn(Table.HardwareType.Fields.GUID), _
												 True)

				'join, Left Outer Join, vwHardware.Vendor, vwHardware.VendorGUID, vwHardware.GUID, False
				j.AddLeftOuterJoin(fieldSeqs.Hardware.TableName, _
												 fieldSeqs.Hardware.Fn(Table.Hardware.Fields.VendorGUID), _
												 fieldSeqs.Vendor.TableName, _
												 fieldSeqs.Vendor.Fn(Table.Vendor.Fields.GUID))

				'join, Left Outer Join, vwUltraBillComponents.OrgData, vwUltraBillComponents.OrganizationGUID, vwUltraBillComponents.GUID, False
				j.AddLeftOuterJoin(fieldSeqs.Hardware.TableName, _
												 fieldSeqs.Hardware.Fn(Table.Hardware.Fields.OrganizationGUID), _
												 fieldSeqs.OrgPath.TableName, _
												 fieldSeqs.OrgPath.Fn(Table.OrgData.Fields.GUID))

				'join, Left Outer Join, vwUltraBillComponents.Site, z.SiteGUID, z.GUID, False
				j.AddLeftOuterJoin(fieldSeqs.Hardware.TableName, _
												 fieldSeqs.Hardware.Fn(Table.Hardware.Fields.SiteGUID), _
												 fieldSeqs.Site.TableName, _
												 fieldSeqs.Site.Fn(Table.Site.Fields.GUID))

				Return str.ToString

			End Get
		End Property

		''' <summary>
		''' Formats a hardware column name, with the literal prefix "HardwareSimpleList." when
		''' requested; ViewName is not used.
		''' </summary>
		Public ReadOnly Property FnHardware(ByVal whichField As Table.Hardware.Fields, Optional ByVal includeViewName As Boolean = False) As String

			Get
				If includeViewName Then
					Return "HardwareSimpleList." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get

		End Property

		''' <summary>
		''' Returns the bare enum name, which matches the name each lookup column gets in GetFields.
		''' </summary>
		Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "HardwareSimpleList." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If

			End Get
		End Property

		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Only lookup columns can be reached here, by enum name; the hardware table's own fields
		''' are reached through ViewFields.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields(whichField.ToString())
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

		''' <summary>
		''' Lookup column names, listed in the order GetFields adds them.
		''' </summary>
		Public Enum AdditionalFields
		    Hardware_Type
		    Vendor_Name
		    Organization_Name
		    Organization_Path
		    Site
		End Enum
	End Class

End Class
End Namespace
