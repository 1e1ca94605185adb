' Builds the data for a custom work-order report. It reads a template GUID and a record GUID from
' a shared ModelState hash table, loads the report template and builds an empty table structure.
' It then fills that structure with the order row and its child data: notes, billed assignments,
' related component records, equipment, account management, customer accounting, connectivity and
' workflow custom fields. GatherReportData is the entry point: it tells a single order from a
' project of work packages and writes the result back to the ModelState as ReturnData or
' ReturnSet. Every database fill goes through the nested FillTableManager, which selects rows with
' a search group and copies them into report tables under a parent row. Per-order steps share
' CurrentOrderRow, OrderTable and OrderReport, so they run only after LoadSingleOrderTrouble has
' set these for the order being loaded.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Core.Business.CustomReport
Imports Unique.CAIRS.Core.Business.CustomReport.ReportBuilder
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.StringManip
Imports Data = Unique.CAIRS.Core.Business.CustomReport.Transfer.Data
Imports DTOTable = Unique.DTO.Table
Imports DTOView = Unique.DTO.View

Namespace CustomReport
''' <summary>
''' Reads its inputs from the ModelState passed in and writes its results back to it, so the caller
''' reads ReturnData or ReturnSet from that same ModelState after GatherReportData returns. The
''' DAOBase given here serves every select, scalar lookup and update in this class, and is handed on
''' to each FillTableManager and to the workflow field loader.
''' </summary>
Friend Class WorkOrder

    Public Sub New(ByVal p_base As DAOBase, ByVal p_modelState As ModelState)
        m_base = p_base
        m_modelState = p_modelState
    End Sub
    ''' <summary>
    ''' Shared with the caller; only its HashTable is used, under the keys TemplateGUID, GUID,
    ''' ReturnData and ReturnSet.
    ''' </summary>
    Private m_modelState As ModelState

    Private ReadOnly Property Base() As DAOBase
        Get
            Return (m_base)
        End Get
    End Property
    Private m_base As DAOBase


    Private ReadOnly Property TemplateGUID() As System.Guid
        Get
            ' Read from the model state on each access rather than cached; the stored value must
            ' convert to a Guid or the cast throws.
            Return CType(m_modelState.HashTable("TemplateGUID"), System.Guid)
        End Get
    End Property
    Private ReadOnly Property RecordGUID() As System.Guid
        Get
            ' May name either a work project or a single work order; GatherReportData first tries
            ' it as a project GUID and falls back to treating it as an order GUID.
            Return CType(m_modelState.HashTable("GUID"), System.Guid)
        End Get
    End Property
    Private Property ReturnData() As Data.Table
        Get
            ' Written only when RecordGUID is not a work project; on the project path ReturnSet is
            ' written instead and this key keeps whatever it held before.
            Return CType(m_modelState.HashTable("ReturnData"), Data.Table)
        End Get
        Set(ByVal value As Data.Table)
            m_modelState.HashTable("ReturnData") = value
        End Set
    End Property
    Private Property ReturnSet() As List(Of Data.Table)
        Get
            ' Holds one report table per work package that has an order, sorted by caption;
            ' written only on the project path of GatherReportData.
            Return CType(m_modelState.HashTable("ReturnSet"), List(Of Data.Table))
        End Get
        Set(ByVal value As List(Of Data.Table))
            m_modelState.HashTable("ReturnSet") = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded once at the start of GatherReportData and passed to GetTableStructure for every
    ''' order, so all order tables of a project share one structure.
    ''' </summary>
    Private Property ReportTemplate() As Template
        Get
            Return m_reportTemplate
        End Get
        Set(ByVal value As Template)
            m_reportTemplate = value
        End Set
    End Property
    Private m_reportTemplate As Template


    ''' <summary>
    ''' Created once per GatherReportData call with the local currency symbol; every related report
    ''' table (notes, billed assignments, components, connectivity, equipment) is obtained through
    ''' it, mostly from the current OrderTable.
    ''' </summary>
    Private Property OrderReport() As Instance.WorkOrder.Builder
        Get
            Return m_orderReport
        End Get
        Set(ByVal value As Instance.WorkOrder.Builder)
            m_orderReport = value
        End Set
    End Property
    Private m_orderReport As Instance.WorkOrder.Builder

    ''' <summary>
    ''' Replaced with a fresh structure for each order in LoadSingleOrderTrouble. The child loaders
    ''' look up their related tables from this value, so they must finish before the next order
    ''' replaces it; the finished table is what LoadSingleOrderTrouble returns.
    ''' </summary>
    Private Property OrderTable() As Data.Table
        Get
            Return (m_orderTable)
        End Get
        Set(ByVal value As Data.Table)
            m_orderTable = (value)
        End Set
    End Property
    Private m_orderTable As Data.Table

    Private Function GetOrderGUID(ByVal trOrder As Data.Row) As System.Guid
        ' Reads the column named after the WorkOrderMain GUID field; report rows of other tables
        ' use the same column name, which is why FilterEmptyBilledAssn and the set loaders read
        ' their GUIDs through this same schema field.
        Return GuidHelper.ObjectToGuid(trOrder.Item(Schema.WorkOrderMain.Fields.GUID.ToString))
    End Function


    ''' <summary>
    ''' The order row whose children are being loaded. LoadSingleOrderTrouble sets it before each
    ''' call to GatherReportData_GetOrderChildData; the child loaders read it both as a search key
    ''' and as the parent row for notes, billed assignments and workflow fields.
    ''' </summary>
    Private Property CurrentOrderRow() As Data.Row
        Get
            Return (m_currentOrderRow)
        End Get
        Set(ByVal value As Data.Row)
            m_currentOrderRow = (value)
        End Set
    End Property
    Private m_currentOrderRow As Data.Row

    ''' <summary>
    ''' Taken from the Official Billing System setting at the start of GatherReportData; it is
    ''' passed to GetTableStructure and decides whether equipment goes into the dynamic or the
    ''' standard assigned-equipment table.
    ''' </summary>
    Private Property UseDynamicBilling() As Boolean
        Get
            Return (m_UseDynamicBilling)
        End Get
        Set(ByVal value As Boolean)
            m_UseDynamicBilling = (value)
        End Set
    End Property
    Private m_UseDynamicBilling As Boolean

	''' <summary>
	''' One button of one set, used while choosing the set's primary directory number. The
	''' constructor fixes SetMain and Button; Directory and Listing are filled in afterwards, and
	''' Listing stays Nothing when no listing is found for the directory line.
	''' </summary>
	Private Class SetListingCandidate
		Public SetMain As DTOTable.SetMain.DTOBasic
		Public Listing As DTOTable.NumberPlanListing.DTOBasic
		Public Directory As DTOTable.DirectoryLine.DTOBasic
		Public Button As DTOTable.SetButton.DTOBasic

		Public Sub New(ByVal main As DTOTable.SetMain.DTOBasic, ByVal btn As DTOTable.SetButton.DTOBasic)
			Me.SetMain = main
			Me.Button = btn
		End Sub
	End Class

	''' <summary>
	''' Working data for a component billed by number: the related record, its saved model state,
	''' the first table of that state, and the numbers found. The HashSet keeps each number once, so
	''' a number found both in the model state and in the database leads to only one
	''' billed-assignment lookup.
	''' </summary>
	Private Class OrderModelRecordDetail
		Public RelatedRecord As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass
		Public DTO As DTOTable.WorkOrderRelatedModelStates.DTOBasic
		Public ModelState As ModelState
		Public PrimaryTable As DataTable
		Public Numbers As HashSet(Of String)

		Public Sub New()
			Me.Numbers = New HashSet(Of String)()
		End Sub
	End Class

	'1) Get Work Order
	' this routine gets the Work Order data.  It calls LoadSingleOrderTrouble using
	' the order GUID.
	'  Specifically, it will:
	'	call LoadSingleOrderTrouble passing the supplied Order_GUID
	Friend Sub GatherReportData()
		' The loader is disposed right after the single setting read that decides
		' UseDynamicBilling.
		Using DAO As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
			Dim strOfficialBillingSystem As String = DAO.GetValue("Official Billing System")
			Dim objOfficialBillingSys As New Common.SysSettings.ValueHelper.OfficialBillingSystem
			Me.UseDynamicBilling = objOfficialBillingSys.ShowDynamicMenus(strOfficialBillingSystem)
		End Using

		Dim obj As New CustomReportTemplate
		' Must be loaded before OrderReport builds any table structure, because
		' LoadSingleOrderTrouble passes it to GetTableStructure for each order.
		ReportTemplate = obj.LoadTemplate(TemplateGUID, Base.UserPrivileges)

		' GetLocalCurrencySymbol reads the setting on its first call and caches it for this
		' instance.
		OrderReport = New Instance.WorkOrder.Builder(GetLocalCurrencySymbol)
        ' TrySingle yields Nothing when no work project has this GUID; that result is the only
        ' test separating a single order from a project.
        Dim prjDTO As DTOTable.WorkProject.DTOBasic = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTOTable.WorkProject.DTOBasic).TrySingle(Me.RecordGUID)
        If prjDTO Is Nothing Then
            ' this is just a work order
            ReturnData = LoadSingleOrderTrouble(Me.RecordGUID)
        Else
            ' Loads every work package whose ProjectGUID column equals the project's GUID.
            Dim tiList As List(Of DTOTable.WorkPackage.DTOBasic) = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTOTable.WorkPackage.DTOBasic).List(prjDTO.GUID, "ProjectGUID")
            Dim lstData As New List(Of Data.Table)(tiList.Count)
            For Each ti As DTOTable.WorkPackage.DTOBasic In tiList
                ' A package without an order produces no table, so ReturnSet can hold fewer tables
                ' than there are packages, or none for an empty project.
                If ti.OrderGUID.HasValue = False Then Continue For
                ' Each call rebuilds OrderTable, so the returned reference is the only handle kept
                ' to that order's finished table.
                Dim dtData As Data.Table = LoadSingleOrderTrouble(ti.OrderGUID.Value)
                lstData.Add(dtData)
            Next
            ' Caption is set from the IsTroubleTicket column in LoadSingleOrderTrouble, so this
            ' groups tables by that value; LINQ ordering is stable, so tables with equal captions
            ' keep package order.
            ReturnSet = (From item As Data.Table In lstData Order By item.Caption).ToList
        End If
    End Sub

    '2) Get Single Work Order
    '	set the Work Order specific fields using RRD data
    '	call Notes, BilledAssignment related recursion, and Flow fields/values
    Private Function LoadSingleOrderTrouble(ByVal orderTroubleGuid As System.Guid) As Data.Table
        'LoadSingleOrderTrouble:
        '	create OrderTable
        '	fill OrderTable using OrderReport
        '	foreach row in RowsAddedLastFill
        '		set currentOrderRow
        '		get child data for report
        '	set OrderTable.Caption

        OrderTable = OrderReport.GetTableStructure(Me.ReportTemplate, Me.UseDynamicBilling)

        ' The two-argument constructor sets no parent row, so the order row is added at the top
        ' level of OrderTable.
        Dim objFillTable As New FillTableManager(OrderTable, Me.Base)
        ' Searches the default GUID column for the order's GUID.
        objFillTable.AddGuidSearchToSearchGroup(orderTroubleGuid)
        ' The raw DataTable is kept only to read the trouble-ticket flag; the report rows
        ' themselves are listed in RowsAddedLastFill.
        Dim dt As DataTable = objFillTable.FillReportTable
        ' Runs only when the select returned that column. The loop overwrites Caption for each
        ' row, so with several rows the last row's value is kept; with no rows Caption stays as
        ' GetTableStructure left it.
        If dt.Columns.Contains(Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString) Then
            For Each dr As DataRow In dt.Rows
                OrderTable.Caption = ObjectToString(dr.Item(Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString))
            Next
        End If

        ' Child data is loaded per added report row, not per raw row, because child tables attach
        ' to report rows as their parent.
        For Each row As Data.Row In objFillTable.RowsAddedLastFill
            Me.CurrentOrderRow = row
            GatherReportData_GetOrderChildData()
        Next

        Return OrderTable
    End Function

    '  call routines to get child data
    '	call GatherReportData_Notes
    '	call GatherReportData_BilledAssignmentAndRelatedData
    '	call GatherReportData_WorkFlowCustomFieldsAndRelatedData

    Private Sub GatherReportData_GetOrderChildData()
        ' Each step reads CurrentOrderRow and returns early when the template has no table for it,
        ' so this order only fixes the order in which rows are added.
        Me.GatherReportData_Notes()
        Me.GatherReportData_BilledAssignmentAndRelatedData()
        Me.GatherReportData_WorkFlowCustomFieldsAndRelatedData()
    End Sub

    Private Function GetLocalCurrencySymbol() As String
        ' Nothing means the setting has not been read yet; after the first read the stored value
        ' is reused for the life of this instance.
        If m_currencySymbol Is Nothing Then
            Using DAO As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
                m_currencySymbol = DAO.GetValue("Current_Currency_Symbol")
            End Using
        End If

        Return m_currencySymbol.ToString
    End Function
    Private m_currencySymbol As Object

    '3) Notes
    '	if the notes table is not selected in the template, then exit
    '	fill NotesTable using query for WO GUID (current order row, not result of RecordGUID query because there may be multiple work orders with same RecordGUID in the Multiple Selection report)
    Private Sub GatherReportData_Notes()

        ' MissingTableAction.ReturnNothing makes the lookup return Nothing when the template has
        ' no notes table, which ends this step without a query.
        Dim tblDest As Data.Table = OrderReport.GetRelatedTable_WorkOrderNotes(Me.CurrentOrderRow.Table, MissingTableAction.ReturnNothing)
        If tblDest Is Nothing Then Return

        ' Passing CurrentOrderRow as parent makes each note row a child of this order's report
        ' row.
        Dim objFillTable As New FillTableManager(tblDest, Me.Base, Me.CurrentOrderRow)
        ' The search column is the note's TroubleTicketGUID rather than its GUID, so every note
        ' attached to the order is returned.
        objFillTable.AddGuidSearchToSearchGroup(GuidHelper.ObjectToGuid(CurrentOrderRow.Item("GUID")), Schema.Note.Fields.TroubleTicketGUID.ToString)
        objFillTable.FillReportTable()
    End Sub

    '4) BilledAssignment and RelatedData
    '	get billed assignmenttable
    '	call GatherReportData_BilledAssignmentAndRelatedData_ForOrderDirect
    '	call GatherReportData_BilledAssignmentAndRelatedData_ForComponents
    Private Sub GatherReportData_BilledAssignmentAndRelatedData()

        Dim trOrder As Data.Row = Me.CurrentOrderRow
        Dim tblBill As Data.Table = trOrder.Table

        ' Without a billed-assignment table in the template, neither the direct nor the component
        ' billed-assignment data is loaded, because both hang their rows under this table.
        Dim tblBilledAssn As Data.Table = OrderReport.GetRelatedTable_BilledAssnTable(tblBill, MissingTableAction.ReturnNothing)
        If tblBilledAssn Is Nothing Then Return

        '4A) BilledAssignment and RelatedData - For Order
        GatherReportData_BilledAssignmentAndRelatedData_ForOrderDirect(tblBilledAssn)

        '4B) BilledAssignment and RelatedData - For Components

        GatherReportData_BilledAssignmentAndRelatedData_ForComponents(tblBilledAssn)
    End Sub

    '4A BilledAssignment and RelatedData - For Order
    '	billedassignmentTable = OrderReport.GetRelatedTable_BilledAssnTable
    '	if billedassignmentTable is nothing then return
    '	get order billed assignment GUID from SWOC
    '	fill billed assignment table
    '	if currentOrderRow has child rows for table
    '		for each child row in currentOroderRow
    '			gather report data call GatherReportData__AcctManagement using current row and billedAssignment GUID
    '			GatherReportData__EquipmentAndServices using current row and billedAssignment GUID and Me.GetOrderGUID(me.currentrow)
    '			GatherReportData__CustomerAccounting using current row and billedAssignment GUID
    Private Sub GatherReportData_BilledAssignmentAndRelatedData_ForOrderDirect(ByVal tblBilledAssn As Data.Table)

        Dim biAssocOrder As New BilledAssignmentOrderAssoc
        ' Looks up, in the order association table, the BilledAssignmentGUID whose record column
        ' equals this order's GUID; when that gives Guid.Empty, FillBilledAssnTable skips the fill
        ' and no direct billed-assignment rows appear.
        Dim biOrderGuid As Guid = GuidHelper.ObjectToGuid(Me.Base.ExecuteScalarByRecord(biAssocOrder.TableName, biAssocOrder.BilledAssignmentGUIDFieldName, Me.GetOrderGUID(Me.CurrentOrderRow), biAssocOrder.RecordGuidFieldName, False))

        'REPLACES CacheServerBilledAssignment.initCache()
        FillBilledAssnTable(tblBilledAssn, biOrderGuid)

        Dim orderFieldName As String = biAssocOrder.Fn(BilledAssignmentOrderAssoc.Fields.WorkOrderGUID)
        Dim orderGUID As Guid = Me.GetOrderGUID(Me.CurrentOrderRow)

        '***
        '-- Loop through orders related to BilledAssn
        '-- Gather rpt info for relateds
        If Me.CurrentOrderRow.HasChildRowsCollectionForTable(tblBilledAssn) Then
            ' The billed-assignment rows under the order at this point come only from the direct
            ' fill above, because the component step that adds more rows under the same order runs
            ' afterwards. Equipment gets no order GUID here, so it is not limited to this order.
            For Each trChild As Data.Row In Me.CurrentOrderRow.ChildRows(tblBilledAssn)
                '----- Accounting Management and related children
                GatherReportData__AcctManagement(trChild, biOrderGuid)
                '----- Equipment/Services and related children (Eq-names and Children)
                GatherReportData__EquipmentAndServices(trChild, biOrderGuid, Nothing)
                '----- Customer Accounting and related children (AcctM current, Addr, etc)
                GatherReportData__CustomerAccounting(trChild, biOrderGuid)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the billed-assignment rows with this GUID to the report as children of CurrentOrderRow,
    ''' even when called from the segment path, and returns the rows added. Guid.Empty returns
    ''' Nothing without a query; AddToRelatedRecordTransferList ignores that Nothing.
    ''' </summary>
    Private Function FillBilledAssnTable(tblBilledAssn As Data.Table, billedAssnGUID As Guid) As List(Of Data.Row)
        If billedAssnGUID = Guid.Empty Then Return Nothing

        Dim obj As New FillTableManager(tblBilledAssn, Me.Base, Me.CurrentOrderRow)
        obj.AddGuidSearchToSearchGroup(billedAssnGUID)
        obj.FillReportTable()

        Return obj.RowsAddedLastFill
    End Function

    '4B BilledAssignment and RelatedData - For Components
    '	billedAssignmentTable = OrderReport.GetRelatedTable_BilledAssnTable
    '	if billedAssignmentTable - nothing then return
    '	relatedRecords = GatherReportData_BilledAssignment_GetRelatedRecords
    '	needIn = false
    ' define relatedValuesForRelationship as new Generic.Dictionary(of guid, relatedRecords.FieldValueClass) '  key=GUID of record in which we are to access assoc table, value=relatedvalues
    ' foreach rowInRelatedRecords in relatedTable
    '		relatedValues = relatedRecords.GetRowValues(rowInRelatedRecords)
    '		need in = GatherReportData_BilledAssignment_FixReferenceIfNeeded(relatedValues) or needIn
    '		get value from relatedValuesforRelationship.relatedValues.recordGuid
    '		if value exists
    '			if not value.billedAssignmentGUID and not relatedValues.billedAssignmentGuid.guidempty then replace dictionary.GUID with relatedValues
    '		else add relatedValues to dictionary
    ' foreach relatedValues in relatedValuesForRelationship.Values
    '		call GatherReportData__OrderRelatedRecord_GetRelatedData
    '	if needIn then DoUpdateWithoutDisplay and transaction null for relatedRecords.table to save billed assignment changes
    Private Sub GatherReportData_BilledAssignmentAndRelatedData_ForComponents(tblBilledAssn As Data.Table)
        If (tblBilledAssn Is Nothing) Then Return
        ' Rows of the order's related-records table, one per component attached to the order,
        ' possibly several for the same component record.
        Dim relatedRecords As Common.Helpers.Table.WorkOrder.RelatedRecords = GatherReportData_BilledAssignment_GetRelatedRecords()
        Dim updateNeeded As Boolean = False
        ' Keyed by component RecordGUID so each component is loaded once. A later row replaces an
        ' earlier one only when the earlier has no billed assignment and the later has one: for
        ' rows X/empty, X/G1, X/G2 the dictionary ends with X/G1.
        Dim relatedValuesForRelationship As New Dictionary(Of System.Guid, Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        For Each rowInRelatedRecords As DataRow In relatedRecords.Table.Rows
            Dim relatedValues As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass = relatedRecords.GetRowValues(rowInRelatedRecords)
            ' The fix-up call sits before OrElse so it runs for every row; in the other order,
            ' short-circuiting would skip the fix for all rows after the first change. Fixing
            ' before the dictionary check lets a repaired BilledAssignmentGUID win the comparison
            ' below.
            updateNeeded = GatherReportData_BilledAssignment_FixReferenceIfNeeded(relatedValues) OrElse updateNeeded
            Dim existingRelatedValues As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass = Nothing
            If relatedValuesForRelationship.TryGetValue(relatedValues.RecordGUID, existingRelatedValues) Then
                If existingRelatedValues.BilledAssignmentGUID = Guid.Empty AndAlso relatedValues.BilledAssignmentGUID <> Guid.Empty Then
                    relatedValuesForRelationship(relatedValues.RecordGUID) = relatedValues
                End If
            Else
                relatedValuesForRelationship.Add(relatedValues.RecordGUID, relatedValues)
            End If
        Next
        ' Each distinct component is loaded once, however many related-record rows referred to it.
        For Each relatedValues As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass In relatedValuesForRelationship.Values
            GatherReportData_BilledAssignmentAndRelatedData__OrderRelatedRecord(tblBilledAssn, relatedValues)
        Next
        ' Writes back the BilledAssignmentGUID values filled in by the fix-up step so they are
        ' stored on the related-record rows; it runs after all component loading and only when at
        ' least one row changed.
        If updateNeeded Then
            ' save changes in the relatedRecords table
            Me.Base.DoUpdateWithoutDisplay(relatedRecords.Table, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Selects every WorkOrderRelatedRecords row whose OrderGUID equals the current order and wraps
    ''' the result so each row can be read as a FieldValueClass.
    ''' </summary>
    Private Function GatherReportData_BilledAssignment_GetRelatedRecords() As Common.Helpers.Table.WorkOrder.RelatedRecords
        Dim sch As New Common.Schema.WorkOrderRelatedRecords
        Dim orderGuidField As String = sch.Fn(WorkOrderRelatedRecords.Fields.OrderGUID)
        Dim orderGuid As Guid = Me.GetOrderGUID(Me.CurrentOrderRow)

        Dim srchGuid As New Search.SearchItem(orderGuidField, Search.Operative.Equal, orderGuid, DbType.Guid)
        Dim relatedTable As DataTable = Me.Base.DoSelectWithoutDisplay(sch.TableName, srchGuid, False)
        Dim relatedRecords As New Common.Helpers.Table.WorkOrder.RelatedRecords(sch, relatedTable)
        Return relatedRecords
    End Function

    Private Sub GatherReportData_BilledAssignmentAndRelatedData__OrderRelatedRecord(tblBilledAssn As Data.Table, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' The billed-assignment rows are filled into the report before the child check below, so a
        ' component with no rows returned still has added whatever the lookups found.
        Dim lstBlledAssn As List(Of Data.Row) = GetBilledAssignmentForRelatedRecord(tblBilledAssn, relateValue)
        If lstBlledAssn Is Nothing Then Return
        If Me.CurrentOrderRow.HasChildRowsCollectionForTable(tblBilledAssn) = False Then Return

        ' Fresh per component, so connectivity for a given record GUID is loaded once for this
        ' component even when it has several billed-assignment rows.
        Dim hsConnectivityLoaded As New HashSet(Of Guid)
        For Each trBillableAssn As Data.Row In lstBlledAssn
            GatherReportData__OrderRelatedRecord_GetRelatedData(trBillableAssn, relateValue, hsConnectivityLoaded)
        Next
    End Sub

    ''' <summary>
    ''' Collects the component's own billed-assignment rows and, for components billed by number,
    ''' the rows of billed assignments whose item is one of the component's numbers. Every row found
    ''' is added to the report table as it is found, before filtering.
    ''' </summary>
    Private Function GetBilledAssignmentForRelatedRecord(tblBilledAssn As Data.Table, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass) As List(Of Data.Row)
        Dim result As New List(Of Data.Row)
        Me.AddToRelatedRecordTransferList(result, Me.FillBilledAssnTable(tblBilledAssn, relateValue.BilledAssignmentGUID))

        ' Only AS5300, cell phone, Cisco and set components look up extra billed assignments by
        ' number.
        If IsBillByNumberComponentType(relateValue.ComponentType) Then
            ' get all of the numbers associated with this record
            Dim relatedRecordDetail As OrderModelRecordDetail = GetRelatedRecordDetail(relateValue)

            Select Case relateValue.ComponentType
                Case Common.WorkOrders.woDataComponents.componentType.Cell_Phone
                    LoadCellPhoneDetail(relatedRecordDetail)
                Case Common.WorkOrders.woDataComponents.componentType.Set_Device
                    LoadSetDeviceDetail(relatedRecordDetail)
                Case Common.WorkOrders.woDataComponents.componentType.CiscoSet
                    LoadCiscoDetail(relatedRecordDetail)
                Case Common.WorkOrders.woDataComponents.componentType.AS5300Set
                    LoadAS5300Detail(relatedRecordDetail)
                Case Else
                    Return Nothing
            End Select

            ' look for billedassignments for each of the numbers
            Using objLookup As New Framework.BilledAssignment.Data.LookupBilledAssignmentByTypeAndName
                ' Each number yields at most one extra billed assignment, the first of item type
                ' Number with that name; numbers with none are skipped.
                For Each number As String In relatedRecordDetail.Numbers
                    Dim primaryListingDTO As DTOTable.BilledAssignment.DTOBasic = objLookup.TryLoadFirst(DTOTable.BilledAssignment.ItemType.Number, number)
                    If primaryListingDTO IsNot Nothing Then Me.AddToRelatedRecordTransferList(result, Me.FillBilledAssnTable(tblBilledAssn, primaryListingDTO.GUID))
                Next
            End Using
        End If

        ' Narrows the collected rows when there are several, so later loading runs only for billed
        ' assignments that carry billing data.
        Return FilterEmptyBilledAssn(result)
    End Function

    ''' <summary>
    ''' Returns a single row as it is, without any query. With several rows, keeps those having at
    ''' least one assigned equipment/service item or billed-assignment account; if none qualifies,
    ''' keeps the first so the component still gets a parent. Example: three rows where only the
    ''' second has an account returns just the second. An empty list returns an empty list.
    ''' </summary>
    Private Function FilterEmptyBilledAssn(lstAll As List(Of Data.Row)) As List(Of Data.Row)
		If lstAll.Count = 1 Then Return lstAll

		Dim result As New List(Of Data.Row)
		Using equipServiceLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOTable.EquipmentServiceAssignedItem.DTOBasic), equipClassLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOTable.BilledAssignmentAccounts.DTOBasic)
			equipServiceLoader.SearchGuidFieldName = "BilledAssignmentGUID"
			equipClassLoader.SearchGuidFieldName = "BilledAssignmentGUID"
			For Each trRow As Data.Row In lstAll
				Dim billedAssnGuid As System.Guid = GuidHelper.ObjectToGuid(trRow(Schema.WorkOrderMain.Fields.GUID.ToString))
                Dim isValid As Boolean = equipServiceLoader.TryLoadFirst(billedAssnGuid) IsNot Nothing
                ' The account lookup runs only when no equipment/service item is found; both
                ' loaders search by BilledAssignmentGUID.
                If isValid = False Then isValid = equipClassLoader.TryLoadFirst(billedAssnGuid) IsNot Nothing

                ' A dropped row stays in the report table, since FillBilledAssnTable already added
                ' it; it just gets no component, equipment or accounting data.
                If isValid = False Then Continue For
				result.Add(trRow)
			Next
		End Using

        If result.Any = False Then
            If lstAll.Any Then result.Add(lstAll.First)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Appends in order without checking for rows already present; a Nothing list from
    ''' FillBilledAssnTable adds nothing.
    ''' </summary>
    Private Sub AddToRelatedRecordTransferList(lstAll As List(Of Data.Row), lstNew As List(Of Data.Row))
		If lstNew Is Nothing Then Return
        For Each trNew As Data.Row In lstNew
            lstAll.Add(trNew)
        Next
    End Sub

    ''' <summary>
    ''' Numbers come from two places: the AS5300 view record for the component's RecordGUID, and the
    ''' User_Directory_Number column of the saved model-state table when that table exists. The
    ''' HashSet removes repeats.
    ''' </summary>
    Private Sub LoadAS5300Detail(relatedDetail As OrderModelRecordDetail)
        Using numLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTOView.AS5300MenuList.DTOBasic)
            Dim numDTO As DTOView.AS5300MenuList.DTOBasic = numLoader.TryLoadDataByGuid(relatedDetail.RelatedRecord.RecordGUID)
            If numDTO IsNot Nothing Then relatedDetail.Numbers.Add(numDTO.UserDirectoryNumber)
        End Using
        If relatedDetail.PrimaryTable Is Nothing Then Return

        Dim dcNumber As DataColumn = relatedDetail.PrimaryTable.Columns(CAIRS.Common.Schema.View.AS5300MenuList.Fields.User_Directory_Number.ToString)
        If dcNumber IsNot Nothing Then
            For Each drData As DataRow In relatedDetail.PrimaryTable.Rows
                AddNumberFromRowAndColumn(drData, dcNumber, relatedDetail)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the AS5300 loader, using the Cisco view's directory number and its
    ''' Directory_Number column.
    ''' </summary>
    Private Sub LoadCiscoDetail(relatedDetail As OrderModelRecordDetail)
        Using numLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTOView.CiscoMenuList.DTOBasic)
            Dim numDTO As DTOView.CiscoMenuList.DTOBasic = numLoader.TryLoadDataByGuid(relatedDetail.RelatedRecord.RecordGUID)
            If numDTO IsNot Nothing Then relatedDetail.Numbers.Add(numDTO.DirectoryNumber)
        End Using
        If relatedDetail.PrimaryTable Is Nothing Then Return

        Dim dcNumber As DataColumn = relatedDetail.PrimaryTable.Columns(CAIRS.Common.Schema.View.CiscoMenuList.Fields.Directory_Number.ToString)
        If dcNumber IsNot Nothing Then
            For Each drData As DataRow In relatedDetail.PrimaryTable.Rows
                AddNumberFromRowAndColumn(drData, dcNumber, relatedDetail)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads three number columns from the model-state table; a column the table lacks comes back
    ''' as Nothing and AddNumberFromRowAndColumn skips it. It then adds at most one primary number
    ''' chosen among the set's buttons.
    ''' </summary>
    Private Sub LoadSetDeviceDetail(relatedDetail As OrderModelRecordDetail)
        If relatedDetail.PrimaryTable IsNot Nothing Then
            ' add number information from the related model state table before checking for the primary number
            Dim dcPhoneNumber As DataColumn = relatedDetail.PrimaryTable.Columns(CAIRS.Common.Schema.View.SetManagementList.Fields.PhoneNumber.ToString)
            Dim dcResaleNumber As DataColumn = relatedDetail.PrimaryTable.Columns(CAIRS.Common.Schema.View.SetManagementList.Fields.ResaleNumber.ToString)
            Dim dcPrimaryNumberPlanListing As DataColumn = relatedDetail.PrimaryTable.Columns(CAIRS.Common.Schema.NumberPlanListing.Fields.Directory_Number.ToString)
            For Each drData As DataRow In relatedDetail.PrimaryTable.Rows
                Me.AddNumberFromRowAndColumn(drData, dcPhoneNumber, relatedDetail)
                Me.AddNumberFromRowAndColumn(drData, dcResaleNumber, relatedDetail)
                Me.AddNumberFromRowAndColumn(drData, dcPrimaryNumberPlanListing, relatedDetail)
            Next
        End If

        ' look up the hardware specifically to determine the primary number
        Dim bestCandidate As SetListingCandidate = Nothing
        ' Lookup chain: the set by RecordGUID, its buttons by SetGUID, the first directory line of
        ' each button by SetButtonGUID, then the listing that directory line names. Buttons
        ' without a directory line make no candidate.
        Using setMainLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTOTable.SetMain.DTOBasic)
            Dim setMainDTO As DTOTable.SetMain.DTOBasic = setMainLoader.TryLoadDataByGuid(relatedDetail.RelatedRecord.RecordGUID)
            If setMainDTO IsNot Nothing Then
                Using setButtonLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOTable.SetButton.DTOBasic)
                    setButtonLoader.SearchGuidFieldName = "SetGUID"
                    Dim lstButtons As List(Of DTOTable.SetButton.DTOBasic) = setButtonLoader.LoadAll(setMainDTO.GUID)

                    Using dlLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOTable.DirectoryLine.DTOBasic)
                        dlLoader.SearchGuidFieldName = "SetButtonGUID"

                        Using numLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTOTable.NumberPlanListing.DTOBasic)
                            For Each setButtonDTO As DTOTable.SetButton.DTOBasic In lstButtons
                                Dim candidate As New SetListingCandidate(setMainDTO, setButtonDTO)
                                candidate.Directory = dlLoader.TryLoadFirst(setButtonDTO.GUID)
                                If candidate.Directory IsNot Nothing Then
                                    candidate.Listing = numLoader.TryLoadDataByGuid(candidate.Directory.NumberPlanListingGUID)
                                    ' Candidates are folded pairwise in the order LoadAll returns
                                    ' the buttons, so with ties the first one seen is kept.
                                    bestCandidate = ReturnBestPrimaryNumberCandidate(bestCandidate, candidate)
                                End If
                            Next
                        End Using
                    End Using
                End Using
            End If
        End Using
        ' The first candidate is accepted even without a listing, so this check is what keeps a
        ' missing listing from adding a number.
        If bestCandidate IsNot Nothing AndAlso bestCandidate.Listing IsNot Nothing Then
            relatedDetail.Numbers.Add(bestCandidate.Listing.DirectoryNumber)
        End If
    End Sub

    ''' <summary>
    ''' Folds one more candidate into the current best; both belong to the same set. A new candidate
    ''' without a listing never replaces the current one. A candidate on the set's
    ''' PrimaryNumberButton wins, the current one checked first. Example: PrimaryNumberButton 3,
    ''' current on button 1, new on button 3 returns the new one.
    ''' </summary>
    Private Function ReturnBestPrimaryNumberCandidate(currentCandidate As SetListingCandidate, newCandidate As SetListingCandidate) As SetListingCandidate
        If currentCandidate Is Nothing Then Return newCandidate
        If newCandidate.Listing Is Nothing Then Return currentCandidate

        ' if the set has a primary number button, use that button
        If currentCandidate.SetMain.PrimaryNumberButton.HasValue Then
            If currentCandidate.Button.ButtonNumber = currentCandidate.SetMain.PrimaryNumberButton.Value Then Return currentCandidate
            If newCandidate.Button.ButtonNumber = newCandidate.SetMain.PrimaryNumberButton.Value Then Return newCandidate
        End If

        ' take the one on the lowest button number
        If currentCandidate.Button.ButtonNumber > newCandidate.Button.ButtonNumber Then
            ' favor a candidate with the listing marked as primary
            If newCandidate.Directory.PrimaryDirectoryLineListingGUID.GetValueOrDefault = Guid.Empty Then
                ' New button lower: the new candidate wins when its
                ' PrimaryDirectoryLineListingGUID is empty or the current one's is set; the
                ' current is kept only when its value is empty and the new one's is set. Example:
                ' current on button 4 with an empty value, new on button 2 with a set value keeps
                ' button 4.
                Return newCandidate
            ElseIf currentCandidate.Directory.PrimaryDirectoryLineListingGUID.GetValueOrDefault <> Guid.Empty Then
                Return newCandidate
            Else
                ' keep the set current choice
                ' prevents the loop from rapidly switching between the two
                Return currentCandidate
            End If
        Else
            ' New button equal or higher: the new candidate wins only when the current one's
            ' PrimaryDirectoryLineListingGUID is set and the new one's is empty; every other case
            ' keeps the current choice.
            If currentCandidate.Directory.PrimaryDirectoryLineListingGUID.GetValueOrDefault <> Guid.Empty Then
                ' favor a candidate with the listing marked as primary
                If newCandidate.Directory.PrimaryDirectoryLineListingGUID.GetValueOrDefault = Guid.Empty Then
                    Return newCandidate
                Else
                    ' keep the set current choice
                    ' prevents the loop from rapidly switching between the two
                    Return currentCandidate
                End If
            Else
                ' keep the current choice
                ' same button number and neither marked as the phone line
                Return currentCandidate
            End If
        End If
    End Function

    ''' <summary>
    ''' Same pattern as the AS5300 loader, using the cell phone's TelephoneNumber and the
    ''' Telephone_Number column.
    ''' </summary>
    Private Sub LoadCellPhoneDetail(relatedDetail As OrderModelRecordDetail)
        Using numLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTOTable.CellPhoneMain.DTOBasic)
            Dim numDTO As DTOTable.CellPhoneMain.DTOBasic = numLoader.TryLoadDataByGuid(relatedDetail.RelatedRecord.RecordGUID)
            If numDTO IsNot Nothing Then relatedDetail.Numbers.Add(numDTO.TelephoneNumber)
        End Using
        If relatedDetail.PrimaryTable Is Nothing Then Return

        Dim dcNumber As DataColumn = relatedDetail.PrimaryTable.Columns(CAIRS.Common.Schema.CellPhoneMain.Fields.Telephone_Number.ToString)
        If dcNumber IsNot Nothing Then
            For Each drData As DataRow In relatedDetail.PrimaryTable.Rows
                AddNumberFromRowAndColumn(drData, dcNumber, relatedDetail)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Ignores a column the model-state table lacks and any value that converts to an empty string.
    ''' </summary>
    Private Sub AddNumberFromRowAndColumn(dr As DataRow, dCol As DataColumn, relatedDetail As OrderModelRecordDetail)
        If dCol Is Nothing Then Return
        Dim phoneNumber As String = StringManip.ObjectToString(dr(dCol))
        If String.IsNullOrEmpty(phoneNumber) Then Return
        relatedDetail.Numbers.Add(phoneNumber)
    End Sub

    ''' <summary>
    ''' Finds the saved model state by RelatedRecordGUID equal to the related-record row's own GUID,
    ''' not the component RecordGUID. A missing record, a zero ModelStateSize or a failed
    ''' deserialization leaves ModelState and PrimaryTable Nothing, and the number loaders then rely
    ''' on their database lookup alone.
    ''' </summary>
    Private Function GetRelatedRecordDetail(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass) As OrderModelRecordDetail
        Dim relatedDetail As New OrderModelRecordDetail
        relatedDetail.RelatedRecord = relateValue

        ' Get set device model state
        Using modelLoader As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOTable.WorkOrderRelatedModelStates.DTOBasic)
            modelLoader.SearchGuidFieldName = "RelatedRecordGUID"
            relatedDetail.DTO = modelLoader.TryLoadFirst(relateValue.GUID)
        End Using
        If relatedDetail.DTO IsNot Nothing AndAlso relatedDetail.DTO.ModelStateSize > 0 Then
            Try
                Dim objserialize As New Serialize
                relatedDetail.ModelState = objserialize.DeserializeModelState(relatedDetail.DTO.ModelStateHash)
            Catch ex As Exception
                relatedDetail.ModelState = Nothing
            End Try
        End If

        ' get the primary table
        If relatedDetail.ModelState IsNot Nothing Then
            ' Only the first table of the saved DataSet is used, and only when IsDatasetWithRows
            ' accepts it; TryCast gives Nothing when the key holds something other than a DataSet.
            Dim ds As DataSet = TryCast(relatedDetail.ModelState.HashTable("DataSet"), DataSet)
            If IsDatasetWithRows(ds) Then relatedDetail.PrimaryTable = ds.Tables(0)
        End If

        Return relatedDetail
    End Function

    ''' <summary>
    ''' Names the four types whose extra billed assignments are found by number in
    ''' GetBilledAssignmentForRelatedRecord; it must stay in step with that method's Select Case.
    ''' </summary>
    Private Function IsBillByNumberComponentType(compType As Common.WorkOrders.woDataComponents.componentType) As Boolean
        Select Case compType
            Case Common.WorkOrders.woDataComponents.componentType.AS5300Set, Common.WorkOrders.woDataComponents.componentType.Cell_Phone, Common.WorkOrders.woDataComponents.componentType.CiscoSet, Common.WorkOrders.woDataComponents.componentType.Set_Device
                Return True
        End Select
        Return False
    End Function

    '4B1-2 BilledAssignment and RelatedData - For Components
    '	GatherReportData__OrderRelatedRecord_GetRelatedData_ComponentRecord using itemInRelatedTableTransfer.billedassn, relateValue
    '	GatherReportData__EquipmentAndServices using BA, relatedvalues.billedassn, relatedvalues.orderguid
    '	GatherReportData__AcctManagement using BA, relatedvalues.billedassn
    '	GatherReportData__CustomerAccounting using BA, relatedvalues.billedassn
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData(trBilledAssn As Data.Row, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass, hsConnectivityLoaded As HashSet(Of Guid))
        ' Runs the type-specific component load before the shared steps. Equipment here is limited
        ' to the component's OrderGUID, unlike the direct-order path, which passes Nothing.
        GatherReportData__OrderRelatedRecord_GetRelatedData_ComponentRecord(trBilledAssn, relateValue, hsConnectivityLoaded)
        GatherReportData__EquipmentAndServices(trBilledAssn, relateValue.BilledAssignmentGUID, relateValue.OrderGUID)
        GatherReportData__AcctManagement(trBilledAssn, relateValue.BilledAssignmentGUID)
        GatherReportData__CustomerAccounting(trBilledAssn, relateValue.BilledAssignmentGUID)
    End Sub

    '4B1 BilledAssignment and RelatedData - For Components
    '		componentrecordTable loaded in main GatherReportData
    Private Function GatherReportData__OrderRelatedRecord_GetRelatedData_ComponentRecord(trBilledAssn As Data.Row, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass, hsConnectivityLoaded As HashSet(Of Guid)) As Boolean
        ' Dispatches on component type; an unlisted type throws and stops the whole report,
        ' whereas the fix-up dispatcher only asserts in debug builds.
        Select Case relateValue.ComponentType

            Case Common.WorkOrders.woDataComponents.componentType.Account
                GatherReportData__OrderRelatedRecord_GetRelatedData_Account(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Auth_Code
                GatherReportData__OrderRelatedRecord_GetRelatedData_AuthCode(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Cell_Phone
                GatherReportData__OrderRelatedRecord_GetRelatedData_CellPhone(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Circuit
                GatherReportData__OrderRelatedRecord_GetRelatedData_Circuit(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.General
                GatherReportData__OrderRelatedRecord_GetRelatedData_General(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Set_Device
                GatherReportData__OrderRelatedRecord_GetRelatedData_SetDevice(trBilledAssn, relateValue, hsConnectivityLoaded)

            Case Common.WorkOrders.woDataComponents.componentType.Subscriber
                GatherReportData__OrderRelatedRecord_GetRelatedData_Subscriber(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Hardware
                GatherReportData__OrderRelatedRecord_GetRelatedData_Hardware(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Standard_Set_Device
                GatherReportData__OrderRelatedRecord_GetRelatedData_StandardSetDevice(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Bulk_Import_Project
                GatherReportData__OrderRelatedRecord_GetRelatedData_BulkImportProject(trBilledAssn, relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.CiscoSet
                GatherReportData__OrderRelatedRecord_GetRelatedData_CiscoPhone(trBilledAssn, relateValue, hsConnectivityLoaded)

            Case Common.WorkOrders.woDataComponents.componentType.AS5300Set
                GatherReportData__OrderRelatedRecord_GetRelatedData_AS5300Phone(trBilledAssn, relateValue, hsConnectivityLoaded)

            Case Common.WorkOrders.woDataComponents.componentType.Land_Radio
                GatherReportData__OrderRelatedRecord_GetRelatedData_LandRadio(trBilledAssn, relateValue)

            Case Else
                Throw New ApplicationException("Unknown work order component type for custom report: " & relateValue.ComponentType.ToString)
        End Select

        ' True when the related-record row has pending changes since it was loaded or last
        ' accepted.
        Return (relateValue.DataRow.RowState <> DataRowState.Unchanged)
    End Function

    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_LandRadio(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Every component loader follows one pattern: the table comes from OrderTable and the step
        ' is skipped when the template lacks it; the four-argument FillTableManager searches GUID
        ' equal to the component's RecordGUID and adds the rows under the billed-assignment row.
        Dim tblLandRadio As Data.Table = OrderReport.GetRelatedTable_LandRadio(OrderTable, MissingTableAction.ReturnNothing)
        If tblLandRadio Is Nothing Then Return

        Dim objLandRadioFill As New FillTableManager(tblLandRadio, Base, relateValue.RecordGUID, trBilledAssn)
        objLandRadioFill.FillReportTable()
    End Sub

    '4B1A Accounts
    '	acctTable = OrderReport.GetRelatedTable_AccountTable
    '	if acct table is nothing then exit
    '	fill account relatedtable acctTable using fillTableManager where search group includes relatedGUID = relatedRecords.RecordGUID and relatedparentrow = itemintransfertable (BilledAssn record)
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Account(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' The billed-assignment row is only the parent here; the search uses the component record
        ' GUID alone.
        Dim tblAcct As Data.Table = OrderReport.GetRelatedTable_AccountTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblAcct Is Nothing Then Return

        Dim objAcctFill As New FillTableManager(tblAcct, Base, relateValue.RecordGUID, trBilledAssn)
        objAcctFill.FillReportTable()
    End Sub

    '4B1B AuthCode
    '	as above with acctTable using GetRelatedTable_AuthCodeTable
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_AuthCode(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Same pattern, using the auth code table.
        Dim tblAcctCode As Data.Table = OrderReport.GetRelatedTable_AuthCodeTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblAcctCode Is Nothing Then Return

        Dim objAuthCodeFill As New FillTableManager(tblAcctCode, Base, relateValue.RecordGUID, trBilledAssn)
        objAuthCodeFill.FillReportTable()
    End Sub

    '4B1C Cellphone
    '	as above with acctTable using GetRelatedTable_CellPhoneTable
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_CellPhone(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Same pattern, using the cell phone table.
        Dim tblCellPhone As Data.Table = OrderReport.GetRelatedTable_CellPhoneTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblCellPhone Is Nothing Then Return

        Dim objCellPhoneFill As New FillTableManager(tblCellPhone, Base, relateValue.RecordGUID, trBilledAssn)
        objCellPhoneFill.FillReportTable()
    End Sub

    '4B1D Circuit
    '	fill circuitTable using fillTableManager where search group includes relatedGUID = relatedRecords.RecordGUID and itemInTransferTable as parentRow - OrderReport.GetRelatedTable_CircuitTable (see fillTableManager RelatedParentRow)
    '	set currentCircuitRow = first circuit row in fillTableManager.RelatedDataTableFromLastFill
    '	call GatherReportData__OrderRelatedRecord_GetRelatedData_Segment (to handle segments related to this circuit)
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Circuit(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Circuit rows are searched by the component RecordGUID only, with the billed-assignment
        ' row as their parent.
        Dim tblCircuit As Data.Table = OrderReport.GetRelatedTable_CircuitTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblCircuit Is Nothing Then Return

        Dim objCircuitFill As New FillTableManager(tblCircuit, Base, relateValue.RecordGUID, trBilledAssn)

        ' [CUSTOM WORK OREDER REPORTS ONLY] - Fixes #21938
        '   Removed billedAssn.GUID from the primary search so that only the query from the relateValue.RecordGUID is returned.
        objCircuitFill.FillReportTable()

        ' The raw select result, not the report table, is checked for rows; an empty result skips
        ' both segments and alternate names.
        Dim dt As DataTable = objCircuitFill.RelatedDataTableFromLastFill
        Dim cnCircuit As New Common.Helpers.Table.Circuit.Main(dt)
        Dim hasRow As Boolean = cnCircuit.SetCurrentRowToFirstRow

        If hasRow = False Then Return

        ' Segments are processed for every circuit row of the table that is not yet finalized, not
        ' only the rows just added.
        GatherReportData__OrderRelatedRecord_GetRelatedData_Segment(trBilledAssn)
        'Loading Alternate Circuit Name for every Circuit record.
        GatherReportData__OrderRelatedRecord_GetRelatedData_AltCircuitName(objCircuitFill)
    End Sub

    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_AltCircuitName(objFillFromCircuit As FillTableManager)
        Dim tblAltCircuitName As Data.Table = OrderReport.GetRelatedTable_AltCircuitName(OrderTable, MissingTableAction.ReturnNothing)
        If tblAltCircuitName Is Nothing Then Return

        ' One alternate-name fill per circuit row added by the last circuit fill, each searched
        ' through the table's parent relationship and added as a child of that circuit row.
        For Each trCircuitItem As Data.Row In objFillFromCircuit.RowsAddedLastFill
            GatherReportData__LoadAllChildDataForRow_LoadTable(trCircuitItem, tblAltCircuitName)
        Next
    End Sub

    '4B1D Circuit - SEGMENT
    '	' on an individual circuitrow
    '	billedAssnGUID = getBilledAssnSegmentAssoc for circuitRow.GUID, segmentRow.GUID
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Segment(trBilledAssn As Data.Row)
        ' Both the circuit and the segment table must be in the template.
        Dim tblCircuit As Data.Table = OrderReport.GetRelatedTable_CircuitTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblCircuit Is Nothing Then Return

        Dim tblSegment As Data.Table = OrderReport.GetRelatedTable_SegmentTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblSegment Is Nothing Then Return

        If trBilledAssn.HasChildRowsCollectionForTable(tblCircuit) = False Then Return

        ' Change from original: use the related circuit rows instead of in-memory billed assignment related circuit rows
        Dim lstCircuitTransfer As Data.RowsCollection = trBilledAssn.Table.ChildTables(tblCircuit.TableName).Rows

        ' Copied to a list because the single-segment step adds circuit-row copies to this same
        ' table while the loop runs.
        Dim lstCircuit As List(Of Data.Row) = lstCircuitTransfer.ToList
        ' foreach circuitrow
        For Each trCircuit As Data.Row In lstCircuit
            ' IsLoadFinalized marks circuits already expanded, so later calls for other billed
            ' assignments skip them; rows flagged as duplicates are skipped as well.
            If trCircuit.IsLoadFinalized OrElse trCircuit.IsDuplicate Then Continue For
            GatherReportData__OrderRelatedRecord_GetRelatedData_Segment_SingleCircuit(tblSegment, trBilledAssn, trCircuit)
            trCircuit.IsLoadFinalized = True
        Next
    End Sub

    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Segment_SingleCircuit(tblSegment As Data.Table, trBilledAssn As Data.Row, trCircuit As Data.Row)
        ' One manager serves every segment of the circuit; the single-segment step only moves its
        ' ParentRow to each billed-assignment row before filling.
        Dim objSegFill As New FillTableManager(tblSegment, Me.Base)
        '	get objFillTableManager for tblSegment
        Dim dtSegment As DataTable = GatherReportData__OrderRelatedRecord_GetRelatedData_GetSegmentsForCircuit(trCircuit, tblSegment)
        Dim cnSegment As New Common.Helpers.Table.Circuit.Segment(Me.OrderReport.Sch.Segment, dtSegment)
        '	foreach segmentrow in dt
		For Each drSrcSegment As DataRow In dtSegment.Rows
			' Positions the helper on each source row so Values reads that segment's fields.
			cnSegment.CurrentRow = drSrcSegment
			GatherReportData__OrderRelatedRecord_GetRelatedData_Segment_SingleSegment(trBilledAssn, trCircuit, objSegFill, cnSegment.Values)
		Next
    End Sub

    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Segment_SingleSegment(trBilledAssn As Data.Row, trCircuit As Data.Row, fillSegment As FillTableManager, segmentValues As Common.Helpers.Table.Circuit.Segment.FieldValueClass)
        Dim biAssoc As New BilledAssignmentSegmentAssoc
        ' A segment with no billed assignment of its own is left out of the report.
        Dim billedAssnGUID As Guid = GuidHelper.ObjectToGuid(Me.Base.ExecuteScalarByRecord(biAssoc.TableName, biAssoc.Fn(BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID), segmentValues.GUID, biAssoc.Fn(BilledAssignmentSegmentAssoc.Fields.SegmentGUID), False))
        If billedAssnGUID = Guid.Empty Then Return


        '**** CHANGED; DIDN'T CHANGE THE BILLED ASSIGNMENT IN PLACE; BAD PRACTICE; ONLY #22468 IS KNOWN ISSUE THIS FIXES
        '			fill billed assignment table using billedAssnGUID as search key
        '				- note this is the result of the assoc table search above, not the GUID of the billedassn record that would have been in the related table upon initial load of billed assignments
        Dim tblBilledAssn As List(Of Data.Row) = Me.FillBilledAssnTable(trBilledAssn.Table, billedAssnGUID)

        '		foreach billedAssn row
        For Each trBilledAssnComponent As Data.Row In tblBilledAssn
        	'			objFillSegment.parentRow = billedAssn row
            fillSegment.ParentRow = trBilledAssnComponent
            '			trSegment = objFillSegment.FillReportFromLoadedDataRow(segmentValues.dataRow)
            Dim trSegment As Data.Row = fillSegment.FillReportFromLoadedDataRow(segmentValues.DataRow)
            '			coll this GatherReportData__GetConnectivityData trSegment, segment.GUID
            GatherReportData__GetConnectivityData(trBilledAssnComponent, segmentValues.GUID, Common.Schema.Assignment.Fields.SegmentGUID, trSegment, Nothing)
            '			coll this GatherReportData__EquipmentAndServices trBilledAssnRow, BAguid
            GatherReportData__EquipmentAndServices(trBilledAssnComponent, billedAssnGUID, GetOrderGUID(Me.CurrentOrderRow))
            '			coll this GatherReportData__AcctManagement trBilledAssnRow, BAguid
            GatherReportData__AcctManagement(trBilledAssnComponent, billedAssnGUID)
            '			coll this GatherReportData__CustomerAccounting trBilledAssnRow, BAguid
            GatherReportData__CustomerAccounting(trBilledAssnComponent, billedAssnGUID)
            '			perform this trCircuit.table.add(trCircuit.copy, trSegment)
            trCircuit.Table.Rows.Add(trCircuit.Copy, trBilledAssnComponent)
        Next
    End Sub

    ''' <summary>
    ''' Selects only the segment table's report fields for the circuit, ordered by circuit GUID then
    ''' Segment_Number, so segments are added in ascending segment number. The circuit row's GUID
    ''' must hold a Guid; CType throws otherwise, including on DBNull.
    ''' </summary>
    Private Function GatherReportData__OrderRelatedRecord_GetRelatedData_GetSegmentsForCircuit(trCircuit As Data.Row, tblSegment As Data.Table) As DataTable
        '**** gets order of addition of segments merely because it seems more logical
        '			fill segment table from SN for circuit GUID and sort segment number ascending
        Dim circuitGuid As Guid = CType(trCircuit.Item("GUID"), Guid)
        Dim srchItem As Search.Item = Search.Item.NewSearchByGuid(circuitGuid, Me.OrderReport.Sch.Segment.Fn(Schema.Segment.Fields.CircuitGUID))
        Dim dt As DataTable = Me.Base.DoSelectWithoutDisplay(Me.OrderReport.Sch.Segment.TableName, srchItem, False, " ORDER BY " & Me.OrderReport.Sch.Segment.Fn(Schema.Segment.Fields.CircuitGUID) & "," & Me.OrderReport.Sch.Segment.Fn(Schema.Segment.Fields.Segment_Number), 0, tblSegment.FieldsForSQLSelect)
        Return dt
    End Function

    '4B1E General
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_General(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        'acctTable = OrderReport.GetRelatedTable_GeneralTask
        Dim tblGenTask As Data.Table = OrderReport.GetRelatedTable_GeneralTask(OrderTable, MissingTableAction.ReturnNothing)
        If tblGenTask Is Nothing Then Return

        ' The general-task search uses the component RecordGUID alone; no billed-assignment GUID
        ' enters it.
        Dim objGenTaskFill As New FillTableManager(tblGenTask, Base, relateValue.RecordGUID, trBilledAssn)

        '**** changed from original: GeneralTask GUID there does not, currently (v3.0) have a corresponding billed assignment
        '4) fill acctTable using FillTableManager where
        '	search includes relatedGuid = RelatedRecords.RecordGuid (note not GeneralTaskGUID - do not have a billed assignment)
        '	search includes parentRow is trBilledAssn
        objGenTaskFill.FillReportTable()
    End Sub


    '4B1F Hardware
    'fill acctTable using fillTableManager where search group includes relatedGUID = relatedRecords.RecordGUID and itemInTransferTable as parentRow - OrderReport.GetRelatedTable_AS5300PhoneTable
    '		GatherReportData__GetConnectivityData trTransferBilledAssn, GUID, Assignment.Fields.AS5300SetGUID, rowInTransferTable, hsconnectivityloaded
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_AS5300Phone(trBilledAssn As Data.Row, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass, hsConnectivityLoaded As HashSet(Of Guid))
        ' After the fill, each returned AS5300 record is matched to the first report row in the
        ' whole table with the same GUID, which may be a row from an earlier component.
        ' Connectivity is then loaded under the billed assignment and that row, and the shared
        ' HashSet skips a GUID already handled for this component.
        Dim tblAS5300 As Data.Table = OrderReport.GetRelatedTable_AS5300PhoneTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblAS5300 Is Nothing Then Return

        Dim objAS5300Fill As New FillTableManager(tblAS5300, Me.Base, relateValue.RecordGUID, trBilledAssn)
        objAS5300Fill.FillReportTable()
        Dim cnAS5300 As New CoreBase.DTO.Transfer.TransferFromDataSet(Of DTOView.AS5300MenuList.DTOBasic)
        ' Converts the raw select result into view DTOs so each record's GUID can be read.
        Dim lstASFiveThreeHundred As List(Of DTOView.AS5300MenuList.DTOBasic) = cnAS5300.TransferFromDataTable(objAS5300Fill.RelatedDataTableFromLastFill)
        For Each dtoAS5300 As DTOView.AS5300MenuList.DTOBasic In lstASFiveThreeHundred
            For Each trAS5300 As Data.Row In tblAS5300.Rows
                If GuidHelper.ObjectToGuid(trAS5300.Item(Schema.WorkOrderMain.Fields.GUID.ToString)) <> dtoAS5300.GUID Then Continue For
                GatherReportData__GetConnectivityData(trBilledAssn, dtoAS5300.GUID, Common.Schema.Assignment.Fields.AS5300SetGUID, trAS5300, hsConnectivityLoaded)
                Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same matching as the AS5300 loader, using the Cisco set GUID field for connectivity.
    ''' </summary>
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_CiscoPhone(trBilledAssn As Data.Row, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass, hsConnectivityLoaded As HashSet(Of Guid))
        Dim tblCisco As Data.Table = OrderReport.GetRelatedTable_CiscoPhoneTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblCisco Is Nothing Then Return

        Dim objCiscoFill As New FillTableManager(tblCisco, Me.Base, relateValue.RecordGUID, trBilledAssn)
        objCiscoFill.FillReportTable()
        Dim cnCisco As New CoreBase.DTO.Transfer.TransferFromDataSet(Of DTOView.CiscoMenuList.DTOBasic)
        Dim lstCisco As List(Of DTOView.CiscoMenuList.DTOBasic) = cnCisco.TransferFromDataTable(objCiscoFill.RelatedDataTableFromLastFill)
        For Each dtoCisco As DTOView.CiscoMenuList.DTOBasic In lstCisco
            For Each trCisco As Data.Row In tblCisco.Rows
                If GuidHelper.ObjectToGuid(trCisco.Item(Schema.WorkOrderMain.Fields.GUID.ToString)) <> dtoCisco.GUID Then Continue For
                GatherReportData__GetConnectivityData(trBilledAssn, dtoCisco.GUID, Common.Schema.Assignment.Fields.CiscoSetGUID, trCisco, hsConnectivityLoaded)
                Exit For
            Next
        Next
    End Sub

    '4B1G SetDevice
    '	fill acctTable using fillTableManager where search group includes relatedGUID = relatedRecords.RecordGUID and itemInTransferTable as parentRow - OrderReport.GetRelatedTable_SetMainTable
    '	cnSetMain new schema setmain using objfilltableManager.relateddatatable
    '	foreach setmain row in SetMain table transfer
    '		loop all rows in SetMainTransferTable
    '			if row.guid = setmainRow.guid
    '				GatherReportData__GetConnectivityData trTransferBilledAssn, cnSetMain.values.guid, Assignment.Fields.SetGUID, rowInTransferTable, hsconnectivityloaded
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_SetDevice(trBilledAssn As Data.Row, relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass, hsConnectivityLoaded As HashSet(Of Guid))
        ' Same matching as the AS5300 loader, but reads GUIDs through the SetMain helper over the
        ' raw result and uses the SetGUID assignment field.
        Dim tblSetMain As Data.Table = OrderReport.GetRelatedTable_SetMainTable(OrderTable, MissingTableAction.ReturnNothing)
        If tblSetMain Is Nothing Then Return

        Dim objSetMainFill As New FillTableManager(tblSetMain, Me.Base, relateValue.RecordGUID, trBilledAssn)
        objSetMainFill.FillReportTable()
        Dim cnSetMain As New Common.Helpers.SetDevice.SetMain(OrderReport.Sch.SetMain, objSetMainFill.RelatedDataTableFromLastFill)
        For Each drSrcSetMain As DataRow In cnSetMain.Table.Rows
            cnSetMain.CurrentRow = drSrcSetMain
            For Each trSetMain As Data.Row In tblSetMain.Rows
                If GuidHelper.ObjectToGuid(trSetMain.Item(Schema.WorkOrderMain.Fields.GUID.ToString)) <> GuidHelper.ObjectToGuid(drSrcSetMain.Item("GUID")) Then Continue For
                GatherReportData__GetConnectivityData(trBilledAssn, cnSetMain.Values.GUID, Common.Schema.Assignment.Fields.SetGUID, trSetMain, hsConnectivityLoaded)
                Exit For
            Next
        Next
    End Sub

    '4B1H Connectivity
    '	GatherReportData__GetConnectivityData using transferBillAssn, ConnectionRecordGUID
    '4B1I Service-Disconnect
    'ONLY for transfer items 6 and higher
    '?? ALREADY INCLUDED - ANY ADDITIONAL A.M./C.A. RECORDS RELATED TO SVC/DSC VERSIONS OF EQ/NAME THAT ARE NOT ASSOCIATED WITH THE ORIGINAL INITIAL (BELOW)


    '4B1J Subscriber
    '	acctTable = OrderReport.GetRelatedTable_SubscriberTable
    '	if acct table is nothing then exit
    '	fill acctTable using fillTableManager where search group includes relatedGUID = relatedRecords.RecordGUID and itemInTransferTable as parentRow
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Subscriber(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Same pattern, using the subscriber table.
        Dim tblSubs As Data.Table = OrderReport.GetRelatedTable_SubscriberTable(Me.OrderTable, MissingTableAction.ReturnNothing)
        If tblSubs Is Nothing Then Return

        Dim objSubsFill As New FillTableManager(tblSubs, Base, relateValue.RecordGUID, trBilledAssn)
        objSubsFill.FillReportTable()
    End Sub

    '?? MISSING HARDWARE
    '		acctTable = OrderReport.GetRelatedTable_HardwareTable
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_Hardware(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Same pattern, using the hardware table.
        Dim tbl As Data.Table = OrderReport.GetRelatedTable_HardwareTable(OrderTable, MissingTableAction.ReturnNothing)
        If tbl Is Nothing Then Return

        Dim objfill As New FillTableManager(tbl, Me.Base, relateValue.RecordGUID, trBilledAssn)
        objfill.FillReportTable()
    End Sub

    '4B1K StandardSetDevice
    '		acctTable = OrderReport.GetRelatedTable_StandardSetDeviceTable
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_StandardSetDevice(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Same pattern, using the standard set device table.
        Dim tbl As Data.Table = OrderReport.GetRelatedTable_StandardSetDeviceTable(OrderTable, MissingTableAction.ReturnNothing)
        If tbl Is Nothing Then Return

        Dim objfill As New FillTableManager(tbl, Me.Base, relateValue.RecordGUID, trBilledAssn)
        objfill.FillReportTable()
    End Sub

    '4B1L Bulk Import Project
    '		acctTable = OrderReport.GetRelatedTable_BulkImportProjectTable
    Private Sub GatherReportData__OrderRelatedRecord_GetRelatedData_BulkImportProject(ByVal trBilledAssn As Data.Row, ByVal relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Same pattern, using the bulk import project table.
        Dim tbl As Data.Table = OrderReport.GetRelatedTable_BulkImportProjectTable(OrderTable, MissingTableAction.ReturnNothing)
        If tbl Is Nothing Then Return

        Dim obj As New FillTableManager(tbl, Me.Base, relateValue.RecordGUID, trBilledAssn)
        obj.FillReportTable()
    End Sub

    '4B2 Data Section Determination
    Private Function GatherReportData_BilledAssignment_FixReferenceIfNeeded(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass) As Boolean
        ' Fills in a missing BilledAssignmentGUID on the related-record row, from the component's
        ' association table or, for Cisco and AS5300 sets, by number; auth codes are left alone.
        ' Returns True when the row now differs from its loaded state, which triggers the save at
        ' the end of the component step.
        Select Case relateValue.ComponentType

            Case Common.WorkOrders.woDataComponents.componentType.Account
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_Account(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Auth_Code
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_AuthCode(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Cell_Phone
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_CellPhone(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Circuit
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_Circuit(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.General
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_General(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Set_Device
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_SetDevice(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Subscriber
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_Subscriber(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Hardware
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_Hardware(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Standard_Set_Device
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_StandardSetDevice(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.Bulk_Import_Project
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_BulkImportProject(relateValue)

			Case Common.WorkOrders.woDataComponents.componentType.Land_Radio
				GatherReportData_BilledAssignment_FixReferenceIfNeeded_LandRadio(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.CiscoSet
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_CiscoSet(relateValue)

            Case Common.WorkOrders.woDataComponents.componentType.AS5300Set
                GatherReportData_BilledAssignment_FixReferenceIfNeeded_AS5300Set(relateValue)

            Case Else
                ' Debug.Fail acts only in debug builds; in release an unknown type passes through
                ' unchanged and the report dispatcher throws for it if that component is reached.
                Debug.Fail("Missing work order component type")
        End Select

        Return (relateValue.DataRow.RowState <> DataRowState.Unchanged)
    End Function

    '4B2A Account
    '	if trTransferBilledAssn.BilledAssignmentGUID equals guid.empty then
    '		get billedassignment.guid from assoc where recordguid = relatedvalues.relatedrecords.guid and guidfieldname = relatedValues.relatedrecords.filename - i.e., find the BilledAssn GUID going from component to BilledAssignment
    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_Account(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Account components resolve through the BAC association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentBACAssoc)
    End Sub

    '4B2B AuthCode
    '	no action required; this is a query-based return of name of most recently changed user
    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_AuthCode(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        '		nothing
    End Sub

    '4B2C CellPhone
    '	if trTransferBilledAssn.BilledAssignmentGUID equals guid.empty then
    '		get billedassignment.guid from assoc where recordguid = relatedvalues.relatedrecord.guid and guidfieldname = relatedValues.relatedrecords.filename  - i.e., find the BilledAssn GUID going from component to BilledAssignment
    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_CellPhone(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Cell phones resolve through their own association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentCellPhoneAssoc)
    End Sub

    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_LandRadio(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Land radios resolve through their own association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentLandRadioAssoc)
    End Sub

    ' 4B2D Circuit
    '	if trTransferBilledAssn.BilledAssignmentGUID equals guid.empty then
    '		get billedassignment.guid from assoc where recordguid = relatedvalues.relatedrecord.guid and guidfieldname = relatedValues.relatedrecords.filename  - i.e., find the BilledAssn GUID going from component to BilledAssignment
    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_Circuit(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Circuits resolve through the circuit association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentCircuitAssoc)
    End Sub

    '4B2E General
    '	if trTransferBilledAssn.BilledAssignmentGUID equals guid.empty then
    '		get billedassignment.guid from assoc where recordguid = relatedvalues.relatedrecord.guid and guidfieldname = relatedValues.relatedrecords.filename  - i.e., find the BilledAssn GUID going from component to BilledAssignment
    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_General(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' General tasks resolve through the general-task association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentGeneralTaskAssoc)
    End Sub

    '4B2G SetDevice
    '	if trTransferBilledAssn.BilledAssignmentGUID equals guid.empty then
    '		get billedassignment.guid from assoc where recordguid = relatedvalues.relatedrecord.guid and guidfieldname = relatedValues.relatedrecords.filename  - i.e., find the BilledAssn GUID going from component to BilledAssignment
    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_SetDevice(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Set devices resolve through the SetMain association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentSetMainAssoc)
    End Sub

    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_CiscoSet(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Cisco and AS5300 sets resolve by number instead of by an association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded_ByNumber(relateValue)
    End Sub

	Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_AS5300Set(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        GetBilledAssnGUIDFromRelatedRecordIfNeeded_ByNumber(relateValue)
	End Sub

    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_Subscriber(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        ' Subscribers resolve through the subscriber association table.
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentSubscriberAssoc)
    End Sub

    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_Hardware(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentHardwareAssoc)
    End Sub

    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_StandardSetDevice(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentStandardSetDeviceAssoc)
    End Sub

    Private Sub GatherReportData_BilledAssignment_FixReferenceIfNeeded_BulkImportProject(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue, New BilledAssignmentBulkImportProjectAssoc)
    End Sub

    ''' <summary>
    ''' Runs only when the row has no billed assignment. Reads, from the given association table,
    ''' the billed-assignment GUID whose record column equals the component's RecordGUID. A
    ''' non-empty result is written to the row, which marks it changed for the later save; no match
    ''' leaves the row unchanged.
    ''' </summary>
    Private Sub GetBilledAssnGUIDFromRelatedRecordIfNeeded(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass, schAssoc As Common.Schema.IClsBilledAssignmentAssociationSchema)
        'if relatedValues.BilledAssignmentGuid equals guid.empty then
        If relateValue.BilledAssignmentGUID <> Guid.Empty Then Return

        'get billedassignment.guid from assoc where recordguid = relatedvalues.relatedrecords.guid and guidfieldname = relatedValues.relatedrecords.filename
        Dim biGuidAssocSetDevice As Guid = GuidHelper.ObjectToGuid(Me.Base.ExecuteScalarByRecord(schAssoc.TableName, schAssoc.BilledAssignmentGUIDFieldName, relateValue.RecordGUID, schAssoc.RecordGuidFieldName, False))
        '     -- i.e., find the BilledAssn GUID going from component to BilledAssignment
        If biGuidAssocSetDevice <> Guid.Empty Then relateValue.BilledAssignmentGUID = biGuidAssocSetDevice
    End Sub

    ''' <summary>
    ''' Uses the row's Component_Number_or_Name to find a BilledAssignment of item type Number with
    ''' that name. DBNull returns early; a non-string value becomes Nothing through TryCast before
    ''' the search. Only a non-empty result is written back.
    ''' </summary>
    Private Sub GetBilledAssnGUIDFromRelatedRecordIfNeeded_ByNumber(relateValue As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldValueClass)
        If relateValue.BilledAssignmentGUID <> Guid.Empty Then Return

        Dim objNumber As Object = relateValue.DataRow.Item("Component_Number_or_Name")
        If objNumber Is DBNull.Value Then Return
        Dim strNumber As String = TryCast(objNumber, String)

		Dim schBAPL As New DTOTable.BilledAssignment.SchemaName
        Dim searchString As New Search.Group
        ' The item type is sent as a byte parameter and the number as a string; the scalar takes
        ' the GUID column of the first match.
        searchString.AddItemToSearch(New Search.SearchItem(schBAPL.FnItemType, Search.Operative.Equal, DTOTable.BilledAssignment.ItemType.Number, DbType.Byte))
        searchString.AddItemToSearch(New Search.SearchItem(schBAPL.FnItemNumberorName, Search.Operative.Equal, strNumber, DbType.String))

        Dim billedAssn As Guid = GuidHelper.ObjectToGuid(Me.Base.ExecuteScalarBySearch(New DAOHelper(), schBAPL.TableOrViewName, schBAPL.FnGUID, searchString))
        If billedAssn <> Guid.Empty Then relateValue.BilledAssignmentGUID = billedAssn
    End Sub

    ' 4B3 Connectivity Detail
    Private Sub GatherReportData__GetConnectivityData(trBilledAssn As Data.Row, recordGuid As Guid, fieldRecordGuid As CAIRS.Common.Schema.Assignment.Fields, alternateParentRow As Data.Row, hsConnectivityLoaded As HashSet(Of Guid))
        ' during a recordguid missing the billed assignment, the related component record of the billed assignment will not be invoked; with multiple records all causing the same error, connectivity details are caused to be added as child
        If hsConnectivityLoaded IsNot Nothing Then
            If hsConnectivityLoaded.Contains(recordGuid) Then Return
            hsConnectivityLoaded.Add(recordGuid)
        End If

        GatherReportData__GetConnectivityData(trBilledAssn, recordGuid, fieldRecordGuid, String.Empty)

        Dim sufx As String
        If fieldRecordGuid = Common.Schema.Assignment.Fields.AS5300SetGUID Then
            sufx = "13"
        ElseIf fieldRecordGuid = Common.Schema.Assignment.Fields.CiscoSetGUID Then
            sufx = "12"
        ElseIf fieldRecordGuid = Common.Schema.Assignment.Fields.SegmentGUID Then
            sufx = "11"
        ElseIf fieldRecordGuid = Common.Schema.Assignment.Fields.SetGUID Then
            sufx = "10"
        Else
            Return
        End If

        GatherReportData__GetConnectivityData(alternateParentRow, recordGuid, fieldRecordGuid, sufx)
    End Sub

    ''' <summary>
    ''' Finds the Assignment row whose fieldRecordGuid column equals recordGuid and takes its GUID;
    ''' with no such row nothing is loaded. The connectivity row is added under the given parent
    ''' row, and then every child table below it is loaded recursively.
    ''' </summary>
    Private Sub GatherReportData__GetConnectivityData(ByVal trBilledAssn As Data.Row, ByVal recordGuid As System.Guid, ByVal fieldRecordGuid As CAIRS.Common.Schema.Assignment.Fields, inMemoryTableSuffix As String)

        Dim tblConnectivity As Data.Table = OrderReport.GetRelatedTable_ConnectMainTable(Me.OrderTable, MissingTableAction.ReturnNothing, inMemoryTableSuffix)
        If tblConnectivity Is Nothing Then Return

        Dim connectivityGuid As Guid = GuidHelper.ObjectToGuid(Me.Base.ExecuteScalarByRecord("Assignment", Common.Schema.Assignment.Fields.GUID.ToString, recordGuid, fieldRecordGuid.ToString, False))
        If connectivityGuid = Guid.Empty Then Return

        Dim objConnectFill As New FillTableManager(tblConnectivity, Base, trBilledAssn)
        objConnectFill.AddGuidSearchToSearchGroup(connectivityGuid, OrderReport.Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.GUID))
        objConnectFill.FillReportTable()

        GatherReportData__LoadAllChildData(tblConnectivity, trBilledAssn)
    End Sub

    ' 4B4A AcctM - Billing
    Private Sub GatherReportData__AcctManagement(trBilledAssn As Data.Row, billedAssnGUID As Guid)
        ' Account-management rows are searched through the table's parent-relationship columns
        ' matched against the billed-assignment row, and their own child tables follow
        ' recursively.
        Dim tblAcctM As Data.Table = Me.OrderReport.GetRelatedTable_AcctManagementTable(Me.OrderTable, MissingTableAction.ReturnNothing)
        If tblAcctM Is Nothing Then Return
        Me.GatherReportData__LoadAllChildDataForRow_LoadTable(trBilledAssn, tblAcctM)
    End Sub

    ' 4B5 Customer Accounting
    Private Sub GatherReportData__CustomerAccounting(trBilledAssn As Data.Row, billedAssnGUID As Guid)
        ' Same parent-relationship load as account management, using the customer accounting
        ' table.
        Dim tblCustomer As Data.Table = Me.OrderReport.GetRelatedTable_CustomerAccountingTable(Me.OrderTable, MissingTableAction.ReturnNothing)
        If tblCustomer Is Nothing Then Return
        Me.GatherReportData__LoadAllChildDataForRow_LoadTable(trBilledAssn, tblCustomer)
    End Sub

    ' 4B6 Equipment/Services and related Children (name and models)
    Private Sub GatherReportData__EquipmentAndServices(trBilledAssn As Data.Row, billedAssnGUID As Guid, limitByOrderGUID As Guid?)
        ' Both branches do the same work on different tables: equipment rows whose
        ' BilledAssignmentGUID equals billedAssnGUID, plus an order-GUID search item when
        ' limitByOrderGUID has a value, added under the billed-assignment row and followed by a
        ' recursive load of their child tables.
        If Me.UseDynamicBilling Then
            'REPLACES CacheServerDynamicAssignedEquipmentNew.InitCache()
            '	tblEquip = OrderReport.GetRelatedTable_DynamicAssnEquipTable
            Dim tblEquip As Data.Table = Me.OrderReport.GetRelatedTable_DynamicAssnEquipTable(Me.OrderTable, MissingTableAction.ReturnNothing)
            If tblEquip Is Nothing Then Return

            '	if tblEquip nothing then exit
            '?? need to add constraint of related order to restrict to one order; not done in any current runtime component; some duplication does occur
            '	fill tblEquip using cnFillTableManager, searchBilledassnGUID, and if limitByOrderGuid provided add search group item for orderGuid
            Dim objFillEquip As New FillTableManager(tblEquip, Me.Base, trBilledAssn)
            objFillEquip.AddGuidSearchToSearchGroup(billedAssnGUID, Me.OrderReport.Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
            If limitByOrderGUID.HasValue Then objFillEquip.AddGuidSearchToSearchGroup(limitByOrderGUID.Value, OrderReport.Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID))
            objFillEquip.FillReportTable()

            '	get related data to model to get additional data associated or related to the model
            Me.GatherReportData__LoadAllChildData(tblEquip, trBilledAssn)
        Else
            'acctTable = OrderReport.GetRelatedTable_AssnEquipTable
            Dim tblEquip As Data.Table = Me.OrderReport.GetRelatedTable_AssnEquipTable(Me.OrderTable, MissingTableAction.ReturnNothing)
            If tblEquip Is Nothing Then Return

            'new fillTableManager where search group includes billedassn.guid
            Dim objFillEquip As New FillTableManager(tblEquip, Me.Base, trBilledAssn)
            objFillEquip.AddGuidSearchToSearchGroup(billedAssnGUID, Me.OrderReport.Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
            If limitByOrderGUID.HasValue Then objFillEquip.AddGuidSearchToSearchGroup(limitByOrderGUID.Value, OrderReport.Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID))
            objFillEquip.FillReportTable()

            Me.GatherReportData__LoadAllChildData(tblEquip, trBilledAssn)
        End If
    End Sub

    ' 4B7 Load Child Data
    Private Sub GatherReportData__LoadAllChildData(tblRelatedData As Data.Table, trParent As Data.Row)
        'LoadAllChildData
        'loop all related rows of trParent
        If trParent.HasChildRowsCollectionForTable(tblRelatedData) Then
            Dim lstRows As Data.RowsCollection = trParent.ChildRows(tblRelatedData)

            For Each trRelated As Data.Row In lstRows
                '	call LoadAllChildDataForRow
                Me.GatherReportData__LoadAllChildDataForRow(trRelated)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The recursion ends at rows whose table has no child tables.
    ''' </summary>
    Private Sub GatherReportData__LoadAllChildDataForRow(ByVal trRelated As Data.Row)
        '***NOTE - this sub could be added to coll and calls of GatherReportData__LoadAllChildData can be removed; the potential oversights have been handled as they have been found.

        'LoadAllChildDataForRow
        If trRelated.Table.HasChildTableCollection = False Then Return

        'scan for All Child tables and use same logic (i.e., use the IClsTable ChildTables Property)

        '	foreach table in related.table.childtables
        For Each tblChild As Data.Table In trRelated.Table.ChildTables
            Me.GatherReportData__LoadAllChildDataForRow_LoadTable(trRelated, tblChild)
        Next
    End Sub

    ''' <summary>
    ''' Builds one search from the child table's parent relationship: for each pair, the child's
    ''' related column must equal the parent row's value in the parent column. Custom search
    ''' builders may add nested groups; a builder returning Nothing adds none. A child table with no
    ''' pairs is skipped together with every table below it. Example: parent column P holding value
    ''' v and related column R loads rows whose R equals v.
    ''' </summary>
    Private Sub GatherReportData__LoadAllChildDataForRow_LoadTable(trRelated As Data.Row, childTable As Data.Table)
        'if child.parentrelationship.count = 0 then exit
        If childTable.ParentRelationship.Count <= 0 Then Return

        'create filltablemanager
        Dim tiFill As New FillTableManager(childTable, Base, trRelated)

        'for each pair in child.parentrelationship
        For Each rel As Data.RelatedColumns In childTable.ParentRelationship
            'add search
            '	right value is related.item(parentcolumn)
            '	left value is relatedtable.relatedFieldName
            '	all are =	type
            Dim parentValue As Object = trRelated.Item(rel.ParentColumnName)
            tiFill.SearchGroup.AddItemToSearch(New Search.SearchItem(rel.RelatedColumnName, Search.Operative.Equal, parentValue, rel.DataType))
        Next

		For Each deepSearch As Data.ICustomSearchBuilder In childTable.CustomSearchList
			Dim deepItems As Search.Group = deepSearch.BuildSearchGroup(trRelated, childTable)
			If deepItems Is Nothing Then Continue For
			tiFill.SearchGroup.Groups.Add(deepItems)
        Next

        'fill table
        tiFill.FillReportTable()

        '		call LoadAllChildData on RelatedTable, Related
        Me.GatherReportData__LoadAllChildData(childTable, trRelated)
    End Sub

    '5) Lookup custom work order tables
    Private Sub GatherReportData_WorkFlowCustomFieldsAndRelatedData()
        ' The workflow table is looked up from the order row's own table, and the step is skipped
        ' when the template lacks it.
        Dim tblBill As Data.Table = Me.CurrentOrderRow.Table
        Dim tblCustom As Data.Table = Me.OrderReport.GetRelatedTable_WorkFlowFields(tblBill, MissingTableAction.ReturnNothing)
        If tblCustom Is Nothing Then Return

        Me.GatherReportData_WorkFlowCustomFields_GetRelatedData(tblCustom)
    End Sub

    ''' <summary>
    ''' Builds one row per order: each custom column with a non-empty WorkFlowCustomFieldGUID gets
    ''' that field's value for this order, other columns keep their defaults, and the row is added
    ''' under CurrentOrderRow.
    ''' </summary>
    Private Sub GatherReportData_WorkFlowCustomFields_GetRelatedData(tblCustomFields As Data.Table)
        Me.WorkFlowCustomFieldData.OrderGUID = Me.GetOrderGUID(Me.CurrentOrderRow)

        Dim trNew As Data.Row = tblCustomFields.NewRow
        For Each custColumn As Data.Column In tblCustomFields.Columns
            If TypeOf custColumn Is Data.CustomColumn Then
                Dim custCol As Data.CustomColumn = CType(custColumn, Data.CustomColumn)
                Dim customFieldGuid As Guid = custCol.CellDataProperties.WorkFlowCustomFieldGUID
                If customFieldGuid = Guid.Empty Then Continue For

                ' Setting CustomFieldGUID also updates the name command's parameter, so it must
                ' come before GetValue.
                Me.WorkFlowCustomFieldData.CustomFieldGUID = customFieldGuid
                trNew.Item(custColumn) = Me.WorkFlowCustomFieldData.GetValue
            End If
        Next

        tblCustomFields.Rows.Add(trNew, Me.CurrentOrderRow)
    End Sub

    ''' <summary>
    ''' Created on first use and kept for all later orders, so its commands are built once;
    ''' OrderGUID and CustomFieldGUID are reset before each lookup.
    ''' </summary>
    Private ReadOnly Property WorkFlowCustomFieldData() As WorkFlowCustomFieldLoader
        Get
            If m_workFlowCustomFieldData Is Nothing Then
                m_workFlowCustomFieldData = New WorkFlowCustomFieldLoader(Me.Base, Me.OrderReport)
            End If
            Return (m_workFlowCustomFieldData)
        End Get
    End Property
    Private m_workFlowCustomFieldData As WorkFlowCustomFieldLoader

#Region "Supporting classes"

    ''' <summary>
    ''' Gets a workflow custom field's value for one order with two prepared queries: the field's
    ''' Name from WorkFlowCustomField by GUID, then the order's WorkOrderField row with that
    ''' standard field name.
    ''' </summary>
    Private Class WorkFlowCustomFieldLoader
        Public Sub New(ByVal p_base As DAOBase, ByVal p_orderReport As Instance.WorkOrder.Builder)
            Me.m_base = p_base
            Me.m_helpDAO = New DAOHelper

            Me.m_orderReport = p_orderReport

            ' Both commands must exist before CustomFieldGUID is set, because its setter writes
            ' into the name command's first parameter.
            InitGetFlowFieldNameCommand()
            InitGetOrderCustomFieldValueCommands()
        End Sub

        Private Sub InitGetFlowFieldNameCommand()
            Dim bld As New DAOHelper.DAOCommandBuilder(Me.m_helpDAO)

            Dim sch As New Common.Schema.WorkFlowCustomField
            Dim fnGUID As String = sch.Fn(Common.Schema.WorkFlowCustomField.Fields.GUID)
            Dim fnName As String = sch.Fn(Common.Schema.WorkFlowCustomField.Fields.Name)

            Dim itSearchFlowFieldGuid As New Search.SearchItem(fnGUID, Search.Operative.Equal, Me.CustomFieldGUID, DbType.Guid)
            ' Returns at most one row and only the Name column; the GUID parameter starts from the
            ' current CustomFieldGUID and the setter overwrites it on each change.
            Me.m_dbCmdFlowField = Me.Base.BuildCommandWithoutDisplay(Me.m_helpDAO, sch.TableName, itSearchFlowFieldGuid, Nothing, 1, fnName)
        End Sub

        Private Sub InitGetOrderCustomFieldValueCommands()
            Dim schOrderField As New Common.Schema.WorkOrderField
            Me.m_dbCmdOrderFieldExtendedValue = InitGetOrderFieldValueCommand(schOrderField)
        End Sub

        ''' <summary>
        ''' Search items are added as name, order GUID, deleted; GetOrderFieldExtendedValue sets
        ''' parameters 0 and 1 by position, so this order must be kept. Deleted is fixed to False,
        ''' so deleted fields are not returned.
        ''' </summary>
        Private Function InitGetOrderFieldValueCommand(ByVal schOrderField As Common.Schema.WorkOrderField) As DbCommand
            Dim bld As New DAOHelper.DAOCommandBuilder(Me.m_helpDAO)
            Dim fnName As String = schOrderField.Fn(Common.Schema.WorkOrderField.Fields.Standard_Field_Name)
            Dim fnDeleted As String = schOrderField.Fn(Common.Schema.WorkOrderField.Fields.Deleted)
            Dim fnOrderGUID As String = schOrderField.Fn(Common.Schema.WorkOrderField.Fields.OrderGUID)
            Dim sgSearchOrderFields As New Search.Group
            sgSearchOrderFields.AddItemToSearch(New Search.SearchItem(fnName, Search.Operative.Equal, String.Empty, DbType.String))
            sgSearchOrderFields.AddItemToSearch(New Search.SearchItem(fnOrderGUID, Search.Operative.Equal, System.Guid.Empty, DbType.Guid))
            sgSearchOrderFields.AddItemToSearch(New Search.SearchItem(fnDeleted, Search.Operative.Equal, False, DbType.Boolean))

            Dim fnExtendedValue As String = schOrderField.Fn(Common.Schema.WorkOrderField.Fields.ExtendedValue)
            ' Returns ExtendedValue, or Value when ExtendedValue is NULL, under the ExtendedValue
            ' name; for ExtendedValue NULL and Value abc the result is abc.
            Dim sqlExtendedValue As String = "CASE WHEN " & fnExtendedValue & " IS NULL THEN " & schOrderField.Fn(Common.Schema.WorkOrderField.Fields.Value) & " ELSE " & fnExtendedValue & " END AS " & fnExtendedValue
            Dim result As DbCommand = Me.Base.BuildCommandWithoutDisplay(Me.m_helpDAO, schOrderField.TableName, sgSearchOrderFields, Nothing, 1, sqlExtendedValue)
            Return result
        End Function

        Private ReadOnly Property Base() As DAOBase
            Get
                Return (m_base)
            End Get
        End Property
        Private m_base As DAOBase

        Public Property OrderGUID() As System.Guid
            Get
                Return (m_orderGUID)
            End Get
            Set(ByVal value As System.Guid)
                m_orderGUID = (value)
            End Set
        End Property
        Private m_orderGUID As System.Guid

        Public Property CustomFieldGUID() As System.Guid
            Get
                Return (m_customFieldGUID)
            End Get
            Set(ByVal value As System.Guid)
                ' Writes the parameter before storing the field; this needs m_dbCmdFlowField,
                ' which the constructor builds.
                Me.m_dbCmdFlowField.Parameters(0).Value = value
                m_customFieldGUID = (value)
            End Set
        End Property
        Private m_customFieldGUID As System.Guid

        ''' <summary>
        ''' Two database round trips per call; the name from the first query is the key of the
        ''' second.
        ''' </summary>
        Public Function GetValue() As String
            Dim uiFlowFieldName As String = Me.GetFlowFieldName
            Dim uiValueFlowField As String = Me.GetOrderFieldExtendedValue(uiFlowFieldName)
            Return uiValueFlowField
        End Function

        Private Function GetFlowFieldName() As String
            Return (ObjectToString(Me.m_helpDAO.DB.ExecuteScalar(Me.m_dbCmdFlowField)))
        End Function
        Private m_dbCmdFlowField As DbCommand

        Private Function GetOrderFieldExtendedValue(ByVal flowFieldName As String) As String
            ' Parameter 0 is the standard field name and 1 the order GUID, matching the order in
            ' which the search items were added.
            Me.m_dbCmdOrderFieldExtendedValue.Parameters(0).Value = flowFieldName
            Me.m_dbCmdOrderFieldExtendedValue.Parameters(1).Value = Me.OrderGUID
            Return (ObjectToString(Me.m_helpDAO.DB.ExecuteScalar(Me.m_dbCmdOrderFieldExtendedValue)))
        End Function
        Private m_dbCmdOrderFieldValue As DbCommand
        Private m_dbCmdOrderFieldExtendedValue As DbCommand

        Private m_orderReport As Instance.WorkOrder.Builder

        Private m_helpDAO As DAOHelper
    End Class

    ''' <summary>
    ''' Selects rows from the table named by Table with SearchGroup, copies each into a new report
    ''' row and adds it under ParentRow. The constructors differ only in whether they set a parent
    ''' row and whether they start the search with GUID equal to a record GUID. RowsAddedLastFill
    ''' and RelatedDataTableFromLastFill describe only the latest fill and are Nothing before the
    ''' first one.
    ''' </summary>
    Friend Class FillTableManager
        Public Sub New(ByVal p_table As Data.Table, ByVal p_base As DAOBase)
            Me.Table = p_table
            Me.Base = p_base

            Me.SearchGroup = New Search.Group
        End Sub
        Public Sub New(ByVal p_table As Data.Table, ByVal p_base As DAOBase, ByVal p_parentRow As Data.Row)
            Me.New(p_table, p_base)

            Me.ParentRow = p_parentRow
        End Sub
        Public Sub New(ByVal p_table As Data.Table, ByVal p_base As DAOBase, ByVal recordGuid As System.Guid)
            Me.New(p_table, p_base)

            Me.AddGuidSearchToSearchGroup(recordGuid)
        End Sub
        Public Sub New(ByVal p_table As Data.Table, ByVal p_base As DAOBase, ByVal recordGuid As System.Guid, ByVal p_parentRow As Data.Row)
            Me.New(p_table, p_base, p_parentRow)

            Me.AddGuidSearchToSearchGroup(recordGuid)
        End Sub

        Public Property Table() As Data.Table
            Get
                Return (m_table)
            End Get
            Private Set(ByVal value As Data.Table)
                m_table = (value)
            End Set
        End Property
        Private m_table As Data.Table

        ''' <summary>
        ''' May change between fills; the single-segment step moves it to each billed-assignment row
        ''' before filling.
        ''' </summary>
        Public Property ParentRow() As Data.Row
            Get
                Return (m_parentRow)
            End Get
            Set(ByVal value As Data.Row)
                m_parentRow = (value)
            End Set
        End Property
        Private m_parentRow As Data.Row

        ''' <summary>
        ''' Starts empty from the constructor; items must be added before FillReportTable runs.
        ''' </summary>
        Public Property SearchGroup() As Search.Group
            Get
                Return (m_searchGroup)
            End Get
            Set(ByVal value As Search.Group)
                m_searchGroup = (value)
            End Set
        End Property
        Private m_searchGroup As Search.Group

        Public Property Base() As DAOBase
            Get
                Return (m_base)
            End Get
            Private Set(ByVal value As DAOBase)
                m_base = (value)
            End Set
        End Property
        Private m_base As DAOBase

        Public Function CreateSearchByGuid(ByVal recordGuid As System.Guid) As Search.Item
            ' The default search column is GUID.
            Return Search.Item.NewSearchByGuid(recordGuid, "GUID")
        End Function
        Public Function CreateSearchByGuid(ByVal recordGuid As System.Guid, ByVal fnGuid As String) As Search.Item
            Return Search.Item.NewSearchByGuid(recordGuid, fnGuid)
        End Function

        Public Sub AddGuidSearchToSearchGroup(ByVal recordGuid As System.Guid)
            Dim siBilledAssn As Search.Item = Me.CreateSearchByGuid(recordGuid)
            Me.SearchGroup.AddItemToSearch(siBilledAssn)
        End Sub
        Public Sub AddGuidSearchToSearchGroup(ByVal recordGuid As System.Guid, fnRecordGuid As String)
            Dim siBilledAssn As Search.Item = Me.CreateSearchByGuid(recordGuid, fnRecordGuid)
            Me.SearchGroup.AddItemToSearch(siBilledAssn)
        End Sub

        ''' <summary>
        ''' Selects only the report table's SQL fields with the current search group, then copies
        ''' the rows; the raw result is returned for callers that need columns the report does not
        ''' keep.
        ''' </summary>
        Public Function FillReportTable() As DataTable

            'fill acctTable
            Dim fieldList As String = Me.Table.FieldsForSQLSelect
            Dim dt As DataTable = Me.Base.DoSelectWithoutDisplay(Me.Table.TableName, Me.SearchGroup, False, Nothing, 0, fieldList)
            FillReportFromLoadedTable(dt)
            Return dt
        End Function

        ''' <summary>
        ''' Resets the last-fill lists before copying, so they describe only this table.
        ''' </summary>
        Public Overloads Sub FillReportFromLoadedTable(ByVal dt As DataTable)
            Me.RowsAddedLastFill = New List(Of Data.Row)
            Me.RelatedDataTableFromLastFill = dt

            For Each drResult As DataRow In dt.Rows
                FillReportFromLoadedDataRow_DoFill(drResult)
            Next
        End Sub

        ''' <summary>
        ''' Copies one already loaded row and resets the last-fill lists, so RowsAddedLastFill then
        ''' holds only that row.
        ''' </summary>
        Public Function FillReportFromLoadedDataRow(ByVal dr As DataRow) As Data.Row
            Me.RowsAddedLastFill = New List(Of Data.Row)
            Me.RelatedDataTableFromLastFill = dr.Table
            Return FillReportFromLoadedDataRow_DoFill(dr)
        End Function

        ''' <summary>
        ''' The first pass copies each source column into the report column of the same name. The
        ''' second pass fills custom columns left out of the select, which have no source column,
        ''' from their custom loaders. The row is then recorded and added under ParentRow.
        ''' </summary>
        Private Function FillReportFromLoadedDataRow_DoFill(ByVal dr As DataRow) As Data.Row
            Dim tr As Data.Row = Me.Table.NewRow()
            For Each dColumn As DataColumn In dr.Table.Columns
                Dim columnName As String = dColumn.ColumnName
                Dim itemColumn As Data.Column = Me.Table.Columns(columnName)
                Dim resultValue As Object = dr(dColumn)

                If TypeOf itemColumn Is Data.CustomColumn Then
                    Dim customColumn As Data.CustomColumn = CType(itemColumn, Data.CustomColumn)
                    ' A custom column with a lookup table stores a display value instead of the
                    ' raw GUID: the source GUID is matched against the lookup table's GUID column
                    ' and the display field's value is kept. A missing display field or a non-GUID
                    ' source column throws.
                    If customColumn.CellDataProperties.RelatedLookupTableName <> String.Empty Then
                        Dim strTableName As String = customColumn.CellDataProperties.RelatedLookupTableName
                        Dim strRelatedField As String = customColumn.CellDataProperties.RelatedDisplayField
                        If dColumn.DataType Is GetType(System.Guid) Then
                            If strRelatedField Is Nothing Then
                                Throw New System.ApplicationException("Related Field for Table " & strTableName & " not found." & ControlChars.NewLine & " Check RelatedDisplayField for " & columnName & " in HelpUtilBuilder_CustomWorkOrderReport")
                            End If
                            resultValue = Me.Base.ExecuteScalarByRecord(strTableName, strRelatedField, GuidHelper.ObjectToGuid(resultValue), "GUID", False)

                        Else
                            Throw New ApplicationException("Need additional data types for lookup values")
                        End If

                    ElseIf customColumn.CellDataProperties.HasCustomLoad Then
                        ' The custom loader computes the value from the whole source row and
                        ' replaces the raw value.
                        resultValue = customColumn.CellDataProperties.LoadCustomData(dr)
                    End If
                End If
                tr.Item(itemColumn) = resultValue
            Next

            For Each customColumn As Data.Column In Me.Table.Columns
                If Not TypeOf customColumn Is Data.CustomColumn Then Continue For
                ' Only columns left out of the select that also have a custom loader are filled
                ' here; the rest already have their values or stay empty.
                If customColumn.ExcludeFromSelectQuery = False Then Continue For

                Dim cmColumn As Data.CustomColumn = CType(customColumn, Data.CustomColumn)
                If cmColumn.CellDataProperties.HasCustomLoad = False Then Continue For
                Dim resultValue As Object = cmColumn.CellDataProperties.LoadCustomData(dr)
                tr.Item(customColumn) = resultValue
            Next

            Me.RowsAddedLastFill.Add(tr)
            ' Added with ParentRow as parent, which is Nothing when no parent was given.
            Me.Table.Rows.Add(tr, Me.ParentRow)
            Return tr
        End Function

        ''' <summary>
        ''' The raw DataTable behind the latest fill; after a single-row fill it is that row's
        ''' table.
        ''' </summary>
        Public Property RelatedDataTableFromLastFill() As DataTable
            Get
                Return (m_dtRelatedDataTableFromLastFill)
            End Get
            Private Set(ByVal value As DataTable)
                m_dtRelatedDataTableFromLastFill = (value)
            End Set
        End Property
        Private m_dtRelatedDataTableFromLastFill As DataTable

        ''' <summary>
        ''' Report rows added by the latest fill only, in the order they were added.
        ''' </summary>
        Public Property RowsAddedLastFill() As List(Of Data.Row)
            Get
                Return (m_lstRowsAdded)
            End Get
            Private Set(ByVal value As List(Of Data.Row))
                m_lstRowsAdded = (value)
            End Set
        End Property
        Private m_lstRowsAdded As List(Of Data.Row)
    End Class
#End Region

End Class
End Namespace
