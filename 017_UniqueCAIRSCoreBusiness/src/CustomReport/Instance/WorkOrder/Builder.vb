' Builds the in-memory table tree that a work order custom report is filled from, with a
' WorkOrderMain root and child tables below it for billed assignments, equipment, sets, circuits,
' connectivity, notes and workflow fields. GetTableStructure walks each template cell.
' GetCellDataSource turns the cell into CellDataProperties that name a table and a field.
' GetRelatedTable finds or creates every table on the path to that name, and the field becomes a
' column there. The GetRelatedTable_ methods call one another so that parents always exist before
' their children, and they add ParentRelationship pairs only while a table has none. The Load
' functions compute values for cells that have no stored column by following set, button and
' directory records.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.BilledAssignmentHelpers
Imports Unique.CAIRS.Common.Helpers.SetDevice
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business.CustomReport.DataFields
Imports Unique.CAIRS.Core.Business.CustomReport.Transfer.Data
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports ps = Unique.CAIRS.Common.Helpers.SetDevice
Namespace CustomReport.Instance.WorkOrder

    ''' <summary>
    ''' Each instance holds one RelatedSchema and the dynamic billing flag. The table tree itself is
    ''' not kept: GetTableStructure builds a new one and returns it, so two calls on the same
    ''' builder share nothing except Sch and the last UseDynamicBilling value.
    ''' </summary>
    Public Class Builder

        Inherits CustomReport.ReportBuilder


        ''' <summary>
        ''' Holds one schema object per related table or view. Their TableName or ViewName values do
        ''' two jobs: GetRelatedTable switches on them, and GetTableStructure_ReturnChildTable uses
        ''' them as child table names. A cell's TableName must therefore equal the name used here
        ''' for the cell to find a path.
        ''' </summary>
        Public ReadOnly Sch As RelatedSchema = New RelatedSchema
        ''' <summary>
        ''' This is not a schema table. The same string is both the TableName of every workflow
        ''' custom field cell and the name of the child table created under the root for those
        ''' cells, so the two uses must stay identical.
        ''' </summary>
        Private Const mc_WorkFlowTableName = "WorkFlowFieldsTable"


        ''' <summary>
        ''' The currency symbol is passed on to the base class unchanged; this class does not read
        ''' it.
        ''' </summary>
        Public Sub New(p_currencySymbol As String)
            MyBase.New(p_currencySymbol)
        End Sub

        ''' <summary>
        ''' Adds the load command to the caller's group manager rather than running it here. The
        ''' command is keyed by the record and template GUIDs that the base class holds.
        ''' </summary>
        Protected Overrides Sub AddLoadReportDataCommandToQueue(groupCommand As CoreBase.Root.GroupActionManager)
            groupCommand.AddAsyncCommandToQueue(New CoreCommand.LoadReportDataCommand(Me.SystemRecordGUID, Me.TemplateGUID))
        End Sub

        ''' <summary>
        ''' The root definition is the work order main schema, which matches the root table that
        ''' GetTableStructure creates.
        ''' </summary>
        Public Overrides ReadOnly Property SchRoot As Utilities.IClsDataDefinition
            Get
                Return Sch.WorkOrderMain
            End Get
        End Property

        ''' <summary>
        ''' Set on every GetTableStructure call and read only by GetRelatedTable_EquipItemTable. If
        ''' the GetRelatedTable_ methods run before any GetTableStructure call, it is still False,
        ''' so equipment is routed through the standard assigned equipment view.
        ''' </summary>
        Private Property UseDynamicBilling As Boolean

        ''' <summary>
        ''' Produces a fresh tree on each call: only the root exists at first, and each table below
        ''' it appears because some cell needed it. Example: a template whose only data cell is
        ''' Part_Name under Equipment and Services yields the root, its billed assignment child, the
        ''' assigned equipment view, the equipment item table and the equipment main table.
        ''' Part_Name sits only on the last of these; the others hold GUID and key columns.
        ''' </summary>
        Public Overrides Function GetTableStructure(p_template As Template, useDynamicBillingValue As Boolean) As Transfer.Data.Table

            ' Every table in the tree, root included, starts with a GUID column. The relationship
            ' pairs name "GUID" on one side, and the custom load functions read drLookup("GUID").
            Dim tblData = New Transfer.Data.Table("WorkOrderMain", String.Empty)
            tblData.Columns.Add(New Transfer.Data.Column("GUID"))
            ' Stored before the loop because GetRelatedTable_EquipItemTable reads it while cells
            ' are being placed.
            UseDynamicBilling = useDynamicBillingValue

            ' Wraps the template's raw cell DataTable so that each row can be read as a typed
            ' field value object.
            Dim tblCells = New Common.Helpers.Table.CustomReport.Cell(p_template.Data.RawData.DtCell)

            'Loop through the cells on the template
            For Each dr As DataRow In tblCells.Table.Rows

                ' GetCellDataSource runs outside the Try below. An unknown data category or
                ' special value therefore stops the whole build with an ApplicationException
                ' instead of skipping just that cell.
                Dim template As Common.Helpers.Table.CustomReport.Cell.FieldValueClass = tblCells.GetRowValues(dr)

                'Get the data source props for the cell
                Dim cellProps As Transfer.Data.CellDataProperties = GetCellDataSource(template)

                'Skip label and array header cells
                If cellProps.HasData = False Then Continue For

                ' Only ApplicationException is caught here. An unsupported table name from
                ' GetRelatedTable ends up in this handler, and the cell is dropped after
                ' Debug.Fail, which asserts only in debug builds. The ArgumentOutOfRangeException
                ' for an unknown connectivity suffix, and exceptions of other types, still escape
                ' the method.
                Try
                    'Make sure the cell relates to the core work order record
                    'Evalute the table where the data resides
                    'Note that relationships and tables are being created
                    'as needed for each cell.
                    Dim tableForColumn As Transfer.Data.Table = GetRelatedTable(cellProps, tblData, ReportBuilder.MissingTableAction.AddTable)
                    'Create and Add the column to the appropriate table.
                    AddSourceColumnIfMissing(tableForColumn, cellProps)

                Catch ex As ApplicationException
                    'This is thrown when a table configuration does not exist yet
                    Debug.Fail(ex.Message)
                End Try


            Next

            ' The root reaches the whole tree through ChildTables; nothing else about the tree is
            ' kept on the builder.
            Return tblData

        End Function

        ''' <summary>
        ''' Add a column to the table based on the related field information for the cell.
        ''' </summary>
        ''' <param name="relatedTable"></param>
        ''' <param name="sourceData"></param>
        ''' <remarks></remarks>
        Private Sub AddSourceColumnIfMissing(relatedTable As Transfer.Data.Table, sourceData As Transfer.Data.CellDataProperties)

            ' Columns are deduplicated by FieldName only. When two cells map to the same field on
            ' the same table, the first cell's CellDataProperties are the ones the column keeps,
            ' including any lookup table, enum type or custom load function; later cells add
            ' nothing.
            If relatedTable.Columns.Contains(sourceData.FieldName) = False Then
                Dim col As New Transfer.Data.CustomColumn(sourceData)
                relatedTable.Columns.Add(col)
            End If
        End Sub

        ''' <summary>
        ''' Adds a plain key column that no cell asked for, so that a parent table carries the
        ''' foreign key its lookup child joins on. An existing column of that name is left in place,
        ''' whether it came from a cell or from an earlier call.
        ''' </summary>
        Private Sub AddStandardColumnIfMissing(relatedTable As Transfer.Data.Table, columnName As String)

            If relatedTable.Columns.Contains(columnName) = False Then
                Dim col As New Transfer.Data.Column(columnName)
                relatedTable.Columns.Add(col)
            End If
        End Sub

        ''' <summary>
        ''' Select Case tests the cases in order and takes the first match, so if two schema names
        ''' were ever equal the earlier case would decide the path. Some entries are matched by
        ''' ViewName and others by TableName, and a cell's data source must use the same property.
        ''' Unknown names raise ApplicationException, which GetTableStructure catches before
        ''' skipping the cell.
        ''' </summary>
        Public Function GetRelatedTable(cellProps As CellDataProperties, tblRoot As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tablePath As Transfer.Data.Table = Nothing
            Select Case cellProps.TableName
                ' A cell that names the root table itself goes straight onto the root, with no
                ' child table and no relationship.
                Case tblRoot.TableName
                    tablePath = tblRoot

                ' Workflow fields are matched on the private constant, not a schema name.
                Case mc_WorkFlowTableName
                    tablePath = GetRelatedTable_WorkFlowFields(tblRoot, actionIfMissing)

                ' Billed assignment cells, such as Related_Configured_Item_Name, need only the
                ' first level below the order.
                Case Sch.BilledAssn.TableName
                    tablePath = GetRelatedTable_BilledAssnTable(tblRoot, actionIfMissing)

                Case Sch.AcctManagement.TableName
                    tablePath = GetRelatedTable_AcctManagementTable(tblRoot, actionIfMissing)
                Case Sch.CustomerAccounting.TableName
                    tablePath = GetRelatedTable_CustomerAccountingTable(tblRoot, actionIfMissing)

                Case Sch.SetMain.TableName
                    tablePath = GetRelatedTable_SetMainTable(tblRoot, actionIfMissing)

                ' Class of service cells share the set main table; no separate class of service
                ' table is created.
                Case Sch.ClassOfService.TableName
                    tablePath = GetRelatedTable_ClassOfServiceTable(tblRoot, actionIfMissing)

                Case Sch.Circuit.TableName
                    tablePath = GetRelatedTable_CircuitTable(tblRoot, actionIfMissing)

                Case Sch.Segment.TableName
                    tablePath = GetRelatedTable_SegmentTable(tblRoot, actionIfMissing)

                Case Sch.AltCircuitName.TableName
                    tablePath = GetRelatedTable_SegmentTable(tblRoot, actionIfMissing)

                Case Sch.CellPhone.TableName
                    tablePath = GetRelatedTable_CellPhoneTable(tblRoot, actionIfMissing)

                Case Sch.AssnEquip.ViewName
                    tablePath = GetRelatedTable_AssnEquipTable(tblRoot, actionIfMissing)

                ' The dynamic view has its own child under the billed assignment, separate from
                ' the standard view's child, so both can exist in one tree.
                Case Sch.DynamicAssnEquip.ViewName
                    tablePath = GetRelatedTable_DynamicAssnEquipTable(tblRoot, actionIfMissing)

                ' Equipment main is four levels below the order, and the intermediate tables are
                ' created on the way.
                Case Sch.Equipment.TableName
                    tablePath = GetRelatedTable_EquipMainTable(tblRoot, actionIfMissing)

                Case Sch.EquipType.TableName
                    tablePath = GetRelatedTable_EquipTypeTable(tblRoot, actionIfMissing)

                ' Only the three connectivity views pass the cell's suffix along; it decides which
                ' parent their chain hangs from.
                Case Sch.ConnectMain.ViewName
                    tablePath = GetRelatedTable_ConnectMainTable(tblRoot, actionIfMissing, cellProps.InMemoryTableSuffix)

                Case Sch.ConnectTrnl.ViewName
                    tablePath = GetRelatedTable_ConnectTerminalTable(tblRoot, actionIfMissing, cellProps.InMemoryTableSuffix)

                Case Sch.ConnectPath.ViewName
                    tablePath = GetRelatedTable_ConnectPathTable(tblRoot, actionIfMissing, cellProps.InMemoryTableSuffix)

                Case Sch.Subscriber.TableName
                    tablePath = GetRelatedTable_SubscriberTable(tblRoot, actionIfMissing)
                Case Sch.AuthCode.TableName
                    tablePath = GetRelatedTable_AuthCodeTable(tblRoot, actionIfMissing)
                Case Sch.Account.TableName
                    tablePath = GetRelatedTable_AccountTable(tblRoot, actionIfMissing)
                Case Sch.GeneralTask.TableName
                    tablePath = GetRelatedTable_GeneralTask(tblRoot, actionIfMissing)
                Case Sch.LandRadio.TableName
                    tablePath = GetRelatedTable_LandRadio(tblRoot, actionIfMissing)
                Case Sch.Note.TableName
                    tablePath = GetRelatedTable_WorkOrderNotes(tblRoot, actionIfMissing)

                Case Sch.CiscoPrimary.ViewName
                    tablePath = GetRelatedTable_CiscoPhoneTable(tblRoot, actionIfMissing)
                Case Sch.AS5300.ViewName
                    tablePath = GetRelatedTable_AS5300PhoneTable(tblRoot, actionIfMissing)
                Case Sch.Hardware.TableName
                    ' Hardware, standard set device and bulk import project cells each get a plain
                    ' billed assignment child.
                    tablePath = GetRelatedTable_HardwareTable(tblRoot, actionIfMissing)
                Case Sch.StandardSetDevice.TableName
                    tablePath = GetRelatedTable_StandardSetDeviceTable(tblRoot, actionIfMissing)
                Case Sch.BulkImportProject.TableName
                    tablePath = GetRelatedTable_BulkImportProjectTable(tblRoot, actionIfMissing)
                Case Else
                    ' The message carries the unmatched name, so the Debug.Fail in
                    ' GetTableStructure shows which table had no path.
                    Throw New ApplicationException("Export not supported for table, " & cellProps.TableName)
            End Select

            Return tablePath

        End Function

        ''' <summary>
        ''' All workflow custom field cells share this one child of the root; no ParentRelationship
        ''' is added for it here.
        ''' </summary>
        Public Function GetRelatedTable_WorkFlowFields(p_orderTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Return GetTableStructure_ReturnChildTable(p_orderTable, mc_WorkFlowTableName, actionIfMissing, String.Empty)

        End Function

        ''' <summary>
        ''' Billed assignment is a direct child of the order table and the starting point of most
        ''' other paths, so nearly every GetRelatedTable_ call goes through here. This class adds no
        ''' ParentRelationship for it.
        ''' </summary>
        Public Function GetRelatedTable_BilledAssnTable(p_orderTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Return GetTableStructure_ReturnChildTable(p_orderTable, Sch.BilledAssn.TableName, actionIfMissing, String.Empty)

        End Function

        ''' <summary>
        ''' Notes are a direct child of the order table, at the same level as the billed assignment.
        ''' </summary>
        Public Function GetRelatedTable_WorkOrderNotes(p_orderTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table
            Return GetTableStructure_ReturnChildTable(p_orderTable, Sch.Note.TableName, actionIfMissing, String.Empty)
        End Function

        ''' <summary>
        ''' Order matters here: the billed assignment table must exist before the accounts table can
        ''' be added under it, and with AddTable both are created if missing. With ThrowException, a
        ''' missing billed assignment raises before the accounts table is looked up.
        ''' </summary>
        Public Function GetRelatedTable_AcctManagementTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblAcctDetails As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.AcctManagement.TableName, actionIfMissing, String.Empty)

            If ShouldAddRelationship(tblAcctDetails, actionIfMissing) Then
                Dim pkname = Sch.AcctManagement.Fn(BilledAssignmentAccounts.Fields.Billed_Assignment_GUID)
                ' In each pair the first name is a column on the parent and the second a column on
                ' the child. Here each billed assignment row's GUID is matched against the account
                ' rows' Billed_Assignment_GUID.
                tblAcctDetails.ParentRelationship.Add("GUID", pkname)
            End If

            ' Unlike the relationship, the search builder is appended on every call that returns a
            ' table, including calls that only find an existing one. Three account management
            ' cells therefore leave three builders in CustomSearchList.
            If tblAcctDetails IsNot Nothing Then tblAcctDetails.CustomSearchList.Add(New AccountManagementCustomSearchBuilder)

            Return tblAcctDetails

        End Function

        ''' <summary>
        ''' Same shape as the account management path: the customer code association table goes
        ''' under the billed assignment, joined on the assignment's GUID and the child's
        ''' BilledAssignmentGUID.
        ''' </summary>
        Public Function GetRelatedTable_CustomerAccountingTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblCustAcct As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.CustomerAccounting.TableName, actionIfMissing, String.Empty)

            If ShouldAddRelationship(tblCustAcct, actionIfMissing) Then
                Dim pkname = Sch.CustomerAccounting.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID)
                tblCustAcct.ParentRelationship.Add("GUID", pkname)
            End If

            ' Appended on every call that returns a table, as for account management.
            If tblCustAcct IsNot Nothing Then tblCustAcct.CustomSearchList.Add(New CustomerAccountingCustomSearchBuilder)

            Return tblCustAcct

        End Function

        ''' <summary>
        ''' Assigned equipment rows are children of the billed assignment, joined on its GUID and
        ''' the view's BilledAssignmentGUID. The relationship is added once, when the view is new.
        ''' </summary>
        Public Function GetRelatedTable_AssnEquipTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblEquipAssn As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.AssnEquip.ViewName, actionIfMissing, String.Empty)

            If ShouldAddRelationship(tblEquipAssn, actionIfMissing) Then
                Dim pkname = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)
                tblEquipAssn.ParentRelationship.Add("GUID", pkname)
            End If

            Return tblEquipAssn

        End Function

        ''' <summary>
        ''' Same shape as the assigned equipment view, but over the dynamic view. Both views can sit
        ''' side by side under one billed assignment when cells use both equipment categories.
        ''' </summary>
        Public Function GetRelatedTable_DynamicAssnEquipTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblEquipAssn As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.DynamicAssnEquip.ViewName, actionIfMissing, String.Empty)

            If ShouldAddRelationship(tblEquipAssn, actionIfMissing) Then
                Dim pkname = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)

                tblEquipAssn.ParentRelationship.Add("GUID", pkname)
            End If

            Return tblEquipAssn

        End Function

        ''' <summary>
        ''' The join runs the other way here: assigned rows point at one equipment item, so the key
        ''' lives on the parent view, and the pair is the parent's EquipmentServiceItemGUID with the
        ''' item's GUID. UseDynamicBilling alone picks which view is the parent, whichever category
        ''' the cell came from.
        ''' </summary>
        Public Function GetRelatedTable_EquipItemTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            'VXC-140
            If UseDynamicBilling Then
                Dim tblDynamicAssnEquip As Transfer.Data.Table = GetRelatedTable_DynamicAssnEquipTable(p_ordersTable, actionIfMissing)
                Dim tblEquipItem As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblDynamicAssnEquip, Sch.EquipItem.TableName, actionIfMissing, String.Empty)

                ' Same test as ShouldAddRelationship, written out: the key column and the pair are
                ' added only under AddTable, only for a returned table, and only while the item
                ' table has no relationship, so each is added once.
                If tblEquipItem IsNot Nothing AndAlso actionIfMissing = ReportBuilder.MissingTableAction.AddTable AndAlso tblEquipItem.ParentRelationship.Count = 0 Then
                    'Not Yet Defined
                    'need to add equipment GUID into child table if not already there
                    Dim pkname = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)

                    ' Added before the relationship is recorded, so that the parent view selects
                    ' the key column the relationship reads.
                    AddStandardColumnIfMissing(tblDynamicAssnEquip, pkname)
                    tblEquipItem.ParentRelationship.Add(pkname, "GUID")

                End If
                Return tblEquipItem
            Else
                ' The non-dynamic branch keeps the same rules but uses the standard view and its
                ' key field.
                Dim tblAssnEquip As Transfer.Data.Table = GetRelatedTable_AssnEquipTable(p_ordersTable, actionIfMissing)
                Dim tblEquipItem As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblAssnEquip, Sch.EquipItem.TableName, actionIfMissing, String.Empty)

                If tblEquipItem IsNot Nothing AndAlso actionIfMissing = ReportBuilder.MissingTableAction.AddTable AndAlso tblEquipItem.ParentRelationship.Count = 0 Then
                    'Not Yet Defined
                    'Need to add equipment GUID into view if not already there
                    Dim pkname = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)

                    AddStandardColumnIfMissing(tblAssnEquip, pkname)
                    tblEquipItem.ParentRelationship.Add(pkname, "GUID")

                End If
                Return tblEquipItem
            End If

        End Function

        ''' <summary>
        ''' Continues the chain one level further: order, billed assignment, assigned view,
        ''' equipment item, equipment main. Each table is created in that order when missing, so a
        ''' cell here can add four tables on its first use.
        ''' </summary>
        Public Function GetRelatedTable_EquipMainTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblEquipItem As Transfer.Data.Table = GetRelatedTable_EquipItemTable(p_ordersTable, actionIfMissing)
            Dim tblEquipMain As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblEquipItem, Sch.Equipment.TableName, actionIfMissing, String.Empty)

            If tblEquipMain IsNot Nothing AndAlso actionIfMissing = ReportBuilder.MissingTableAction.AddTable AndAlso tblEquipMain.ParentRelationship.Count = 0 Then
                Dim pkname = Sch.EquipItem.Fn(Common.Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID)
                ' The equipment item table must carry EquipmentServiceMainGUID so that the
                ' equipment main rows can be joined to it.
                AddStandardColumnIfMissing(tblEquipItem, pkname)
                ' The pair is the item's EquipmentServiceMainGUID column against the main table's
                ' GUID, so each item row finds the single main row it refers to.
                tblEquipMain.ParentRelationship.Add(pkname, "GUID")
            End If

            Return tblEquipMain

        End Function

        ''' <summary>
        ''' Adds the last hop, from equipment main to equipment type, keyed by
        ''' EquipmentServiceTypeGUID stored on equipment main. The Type field of the equipment
        ''' categories does not come here: it sits on equipment main with a lookup to the type
        ''' table.
        ''' </summary>
        Public Function GetRelatedTable_EquipTypeTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblEquipMain As Transfer.Data.Table = GetRelatedTable_EquipMainTable(p_ordersTable, actionIfMissing)
            Dim tblEquipType As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblEquipMain, Sch.EquipType.TableName, actionIfMissing, String.Empty)

            If tblEquipType IsNot Nothing AndAlso actionIfMissing = ReportBuilder.MissingTableAction.AddTable AndAlso tblEquipType.ParentRelationship.Count = 0 Then
                ' The type key must be a column of equipment main before the pair can use it,
                ' exactly as one level up.
                Dim pkname = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
                AddStandardColumnIfMissing(tblEquipMain, pkname)
                tblEquipType.ParentRelationship.Add(pkname, "GUID")
            End If

            Return tblEquipType

        End Function

        ''' <summary>
        ''' Set main is also the table used for class of service cells, and the parent
        ''' GetRelatedTable_ConnectMainTable uses for connectivity with suffix "10".
        ''' </summary>
        Public Function GetRelatedTable_SetMainTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblSetMain As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.SetMain.TableName, actionIfMissing, String.Empty)

            'We don't need to add relationship for child tables that don't have a direct parent record

            Return tblSetMain

        End Function

#Region " 'VXC-140 Modifications for Cisco Primary - Return tables "

        ''' <summary>
        ''' The Cisco primary and AS5300 lists are plain billed assignment children. They also serve
        ''' as parents for connectivity when the suffix is "12" or "13".
        ''' </summary>
        Public Function GetRelatedTable_CiscoPhoneTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblCiscoPrimary As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.CiscoPrimary.ViewName, actionIfMissing, String.Empty)

            Return tblCiscoPrimary

        End Function

        Public Function GetRelatedTable_AS5300PhoneTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblAS5300 As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.AS5300.ViewName, actionIfMissing, String.Empty)

            Return tblAS5300

        End Function

        ''' <summary>
        ''' Delegates entirely, so any class of service cell returns, and adds its columns to, the
        ''' set main table.
        ''' </summary>
        Public Function GetRelatedTable_ClassOfServiceTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Return GetRelatedTable_SetMainTable(p_ordersTable, actionIfMissing)

        End Function



#End Region


        ''' <summary>
        ''' Circuit is a direct billed assignment child. GetRelatedTable_SegmentTable also creates
        ''' it whenever tables are being added.
        ''' </summary>
        Public Function GetRelatedTable_CircuitTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)

            Return GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.Circuit.TableName, actionIfMissing, String.Empty)


        End Function

        ''' <summary>
        ''' Nests the alternate name table under the circuit table, one level deeper than the other
        ''' billed assignment children.
        ''' </summary>
        Public Function GetRelatedTable_AltCircuitName(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblCircuit As Transfer.Data.Table = GetRelatedTable_CircuitTable(p_ordersTable, actionIfMissing)
            Dim tblAltCircuitName As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblCircuit, Sch.AltCircuitName.TableName, actionIfMissing, String.Empty)

            Return tblAltCircuitName

        End Function

        ''' <summary>
        ''' When adding, the circuit table is created first under the billed assignment and the
        ''' result is discarded, so a segment column always brings a circuit child with it. For
        ''' other actions this step is skipped, so a lookup neither creates nor demands the circuit
        ''' table.
        ''' </summary>
        Public Function GetRelatedTable_SegmentTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table


            If actionIfMissing = ReportBuilder.MissingTableAction.AddTable Then GetRelatedTable_CircuitTable(p_ordersTable, ReportBuilder.MissingTableAction.AddTable)
            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)

            ' Segment hangs from the billed assignment, not from circuit, even though circuit was
            ' just ensured.
            Return GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.Segment.TableName, actionIfMissing, String.Empty)


        End Function

        ''' <summary>
        ''' This method and the others down to GetRelatedTable_CellPhoneTable share one pattern:
        ''' find or create the billed assignment, then find or create the named child under it, with
        ''' no ParentRelationship added here.
        ''' </summary>
        Public Function GetRelatedTable_SubscriberTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblSubscriber As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.Subscriber.TableName, actionIfMissing, String.Empty)

            Return tblSubscriber

        End Function

        Public Function GetRelatedTable_HardwareTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblHardware As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.Hardware.TableName, actionIfMissing, String.Empty)

            Return tblHardware

        End Function

        Public Function GetRelatedTable_StandardSetDeviceTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblStandardSetDevice As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.StandardSetDevice.TableName, actionIfMissing, String.Empty)

            Return tblStandardSetDevice

        End Function

        Public Function GetRelatedTable_BulkImportProjectTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblBulkImportProject As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.BulkImportProject.TableName, actionIfMissing, String.Empty)

            Return tblBulkImportProject

        End Function

        Public Function GetRelatedTable_AccountTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblAccount As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.Account.TableName, actionIfMissing, String.Empty)

            Return tblAccount

        End Function
        Public Function GetRelatedTable_GeneralTask(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblGeneralTask As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.GeneralTask.TableName, actionIfMissing, String.Empty)

            Return tblGeneralTask

        End Function

        Public Function GetRelatedTable_LandRadio(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblLandRadio As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.LandRadio.TableName, actionIfMissing, String.Empty)

            Return tblLandRadio

        End Function
        Public Function GetRelatedTable_AuthCodeTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Dim tblAuthCode As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.AuthCode.TableName, actionIfMissing, String.Empty)

            Return tblAuthCode

        End Function

        Public Function GetRelatedTable_CellPhoneTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction) As Transfer.Data.Table

            Dim tblBilledAssn As Transfer.Data.Table = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)

            Return GetTableStructure_ReturnChildTable(tblBilledAssn, Sch.CellPhone.TableName, actionIfMissing, String.Empty)

        End Function

        ''' <summary>
        ''' With AddTable, the segment (and with it circuit), set main, Cisco and AS5300 tables are
        ''' all created up front, whatever the suffix. A single connectivity cell therefore adds all
        ''' of these billed assignment children. The suffix then picks the parent, and the
        ''' connectivity view is created under that parent with the suffix. Each parent gets its own
        ''' connectivity table.
        ''' </summary>
        Public Function GetRelatedTable_ConnectMainTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction, inMemoryTableSuffix As String) As Transfer.Data.Table

            If actionIfMissing = ReportBuilder.MissingTableAction.AddTable Then
                GetRelatedTable_SegmentTable(p_ordersTable, ReportBuilder.MissingTableAction.AddTable)
                GetRelatedTable_SetMainTable(p_ordersTable, ReportBuilder.MissingTableAction.AddTable)
                GetRelatedTable_CiscoPhoneTable(p_ordersTable, ReportBuilder.MissingTableAction.AddTable)
                GetRelatedTable_AS5300PhoneTable(p_ordersTable, ReportBuilder.MissingTableAction.AddTable)
            End If


            Dim tblParent As Transfer.Data.Table
            ' No suffix (Nothing or empty), as the plain CONNECTIVITY category leaves it, keeps
            ' connectivity directly under the billed assignment.
            If String.IsNullOrEmpty(inMemoryTableSuffix) Then
                tblParent = GetRelatedTable_BilledAssnTable(p_ordersTable, actionIfMissing)
            Else
                ' Suffixes are compared as the strings "10" to "13". On the cell side they come
                ' from the alternateTableSuffix that GetCellDataSource_Connectivity stores in
                ' InMemoryTableSuffix.
                Select Case inMemoryTableSuffix
                    Case CByte(10).ToString
                        'Set with serviceID
                        tblParent = GetRelatedTable_SetMainTable(p_ordersTable, actionIfMissing)
                    Case CByte(11).ToString
                        'Segment
                        tblParent = GetRelatedTable_SegmentTable(p_ordersTable, actionIfMissing)
                    Case CByte(12).ToString
                        'Cisco Primary
                        tblParent = GetRelatedTable_CiscoPhoneTable(p_ordersTable, actionIfMissing)
                    Case CByte(13).ToString
                        'AS5300 Primary 
                        tblParent = GetRelatedTable_AS5300PhoneTable(p_ordersTable, actionIfMissing)
                    Case Else
                        ' Any other suffix throws ArgumentOutOfRangeException, which
                        ' GetTableStructure does not catch, so it ends the build instead of
                        ' skipping the cell.
                        Throw New ArgumentOutOfRangeException("inMemoryTableSuffix", inMemoryTableSuffix, "Invalid in-memory table suffix for connectivity")

                End Select

            End If


            ' The child lookup is by view name only, so the suffix matters only when the table is
            ' created; separate connectivity tables come from separate parents. Example: suffix
            ' "11" puts the view under the segment table, while an empty suffix puts another one
            ' under the billed assignment. No ParentRelationship is added for the connectivity
            ' view here.
            Return GetTableStructure_ReturnChildTable(tblParent, Sch.ConnectMain.ViewName, actionIfMissing, inMemoryTableSuffix)

        End Function

        ''' <summary>
        ''' Terminals hang from the connectivity table of the same suffix, joined on its GUID and
        ''' CrossConnectGUID. The suffix is passed down so that every level of one parent's chain
        ''' carries it.
        ''' </summary>
        Public Function GetRelatedTable_ConnectTerminalTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction, inMemoryTableSuffix As String) As Transfer.Data.Table

            Dim tblConnectMain As Transfer.Data.Table = GetRelatedTable_ConnectMainTable(p_ordersTable, actionIfMissing, inMemoryTableSuffix)
            Dim tblConnectTrnl As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblConnectMain, Sch.ConnectTrnl.ViewName, actionIfMissing, inMemoryTableSuffix)

            If ShouldAddRelationship(tblConnectTrnl, actionIfMissing) Then
                Dim pkname = Sch.ConnectTrnl.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.CrossConnectGUID)
                tblConnectTrnl.ParentRelationship.Add("GUID", pkname)
            End If

            Return tblConnectTrnl

        End Function

        ''' <summary>
        ''' Paths are the last level, under terminals, joined on the terminal's GUID and
        ''' CrossTerminalGUID. A Cross_Cable cell on a new tree therefore builds the billed
        ''' assignment, circuit, segment, set main, Cisco, AS5300, connectivity, terminal and path
        ''' tables.
        ''' </summary>
        Public Function GetRelatedTable_ConnectPathTable(p_ordersTable As Transfer.Data.Table, actionIfMissing As MissingTableAction, inMemoryTableSuffix As String) As Transfer.Data.Table

            Dim tblConnectTrnl As Transfer.Data.Table = GetRelatedTable_ConnectTerminalTable(p_ordersTable, actionIfMissing, inMemoryTableSuffix)
            Dim tblConnectPath As Transfer.Data.Table = GetTableStructure_ReturnChildTable(tblConnectTrnl, Sch.ConnectPath.ViewName, actionIfMissing, inMemoryTableSuffix)

            If ShouldAddRelationship(tblConnectPath, actionIfMissing) Then
                Dim pkname = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.CrossTerminalGUID)
                tblConnectPath.ParentRelationship.Add("GUID", pkname)
            End If

            Return tblConnectPath

        End Function

        ''' <summary>
        ''' The find-or-create step every path uses. p_parentTable must not be Nothing, because its
        ''' child collection is read first. With AddTable the collection and the child are created
        ''' on demand, and a new child gets the suffix and a GUID column. With ThrowException a
        ''' missing child raises the exception from MissingChildTableException. Any other action
        ''' returns Nothing for a missing child. Lookup is by name alone, so an existing child is
        ''' returned unchanged even when p_childLookupSuffix differs from the suffix it was created
        ''' with.
        ''' </summary>
        Private Function GetTableStructure_ReturnChildTable(p_parentTable As Transfer.Data.Table, childTableName As String, actionIfMissing As MissingTableAction, p_childLookupSuffix As String) As Transfer.Data.Table

            'Doesn't care anymore about tables that have already been created in the 'name-object' collection.

            Dim hasChildTableCollection As Boolean = p_parentTable.HasChildTableCollection
            ' The collection is created lazily. A parent with no children yet reports no
            ' collection, and without AddTable the lookup below is skipped and the child counts as
            ' missing.
            If hasChildTableCollection = False Then
                If actionIfMissing = ReportBuilder.MissingTableAction.AddTable Then
                    p_parentTable.InitializeChildTableCollection()
                    hasChildTableCollection = True
                End If
            End If

            Dim childTable As Transfer.Data.Table = Nothing
            If hasChildTableCollection Then
                If p_parentTable.ChildTables.TryGetValue(childTableName, childTable) = False Then
                    If actionIfMissing = ReportBuilder.MissingTableAction.AddTable Then
                        childTable = New Transfer.Data.Table(childTableName, p_childLookupSuffix)
                        ' The GUID column is added at creation, because when this table later
                        ' becomes a parent its relationship pairs name "GUID" on the parent side.
                        childTable.Columns.Add(New Transfer.Data.Column("GUID"))
                        p_parentTable.ChildTables.Add(childTable)
                    End If
                End If
            End If

            ' childTable is Nothing here either because no collection exists or because the name
            ' is absent; only ThrowException turns that into an error.
            If childTable Is Nothing Then
                If actionIfMissing = ReportBuilder.MissingTableAction.ThrowException Then
                    Throw MissingChildTableException(childTableName, p_parentTable)
                End If
            End If

            Return childTable

        End Function

        ''' <summary>
        ''' Builds the exception without throwing it; the caller throws it. The message names both
        ''' the child table and the parent table.
        ''' </summary>
        Private Function MissingChildTableException(childTableName As String, p_parentTable As Transfer.Data.Table) As Utilities.UniqueException
            Return New Utilities.UniqueException("The table, " & childTableName & " is missing from the child collection of the parent table, " & p_parentTable.TableName)
        End Function

        ''' <summary>
        ''' True only for a returned table, under AddTable, with an empty ParentRelationship. A
        ''' relationship is therefore recorded once even though the same GetRelatedTable_ method
        ''' runs for every cell on that table, and lookups with other actions never add one.
        ''' </summary>
        Private Function ShouldAddRelationship(tbl As Transfer.Data.Table, actionIfMissing As ReportBuilder.MissingTableAction) As Boolean


            If tbl IsNot Nothing AndAlso actionIfMissing = ReportBuilder.MissingTableAction.AddTable _
                    AndAlso tbl.ParentRelationship.Count = 0 Then
                Return True
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' Every cell starts with HasData True; only the category handlers, or REPORT_INFORMATION,
        ''' turn it off. The four qualified connectivity categories pass the category's text as a
        ''' table suffix and plain CONNECTIVITY passes none, which lets one template hold
        ''' connectivity for several parents. Unknown categories throw ApplicationException, and
        ''' because GetTableStructure calls this outside its Try, that ends the build.
        ''' </summary>
        Public Overrides Function GetCellDataSource(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Transfer.Data.CellDataProperties
            Dim sourceData As New Transfer.Data.CellDataProperties
            sourceData.HasData = True

            Select Case cellValue.DataCategory
                Case CustomReportTemplateCell.DataCategoryValues.TABLE_DATA
                    ' Free table data takes its names straight from the cell instead of from a
                    ' fixed mapping.
                    GetCellDataSource_FromTable(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.ORDER_INFORMATION
                    GetCellDataSource_OrderInfo(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.EQUIPMENT_AND_SERVICES
                    GetCellDataSource_EquipmentAndServices(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.DYNAMIC_EQUIPMENT_AND_SERVICES
                    ' Dynamic equipment shares the special value enum with the standard category
                    ' but maps it to the dynamic view.
                    GetCellDataSource_DynamicEquipmentAndServices(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.CONNECTIVITY
                    GetCellDataSource_Connectivity(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.SET_CONNECTIVITY
                    GetCellDataSource_Connectivity(cellValue, sourceData, cellValue.DataCategory.ToString)
                Case CustomReportTemplateCell.DataCategoryValues.CIRCUIT_CONNECTIVITY
                    GetCellDataSource_Connectivity(cellValue, sourceData, cellValue.DataCategory.ToString)
                Case CustomReportTemplateCell.DataCategoryValues.CISCO_CONNECTIVITY
                    GetCellDataSource_Connectivity(cellValue, sourceData, cellValue.DataCategory.ToString)
                Case CustomReportTemplateCell.DataCategoryValues.AS5300_CONNECTIVITY
                    GetCellDataSource_Connectivity(cellValue, sourceData, cellValue.DataCategory.ToString)
                Case CustomReportTemplateCell.DataCategoryValues.WORK_FLOW_CUSTOM_FIELD_DATA
                    GetCellDataSource_WorkFlowCustomFields(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.SET_MANAGEMENT_COMPONENT
                    GetCellDataSource_SetManagementComponent(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.ACCOUNT_MANAGEMENT
                    GetCellDataSource_AccountManagement(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.CUSTOMER_ACCOUNTING
                    GetCellDataSource_CustomerAccounting(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.CIRCUIT_COMPONENT
                    GetCellDataSource_CircuitComponent(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.SEGMENT_COMPONENT
                    GetCellDataSource_SegmentComponent(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.CELL_PHONE_COMPONENT
                    GetCellDataSource_NonSwitchNumberComponent(cellValue, sourceData)
                Case CustomReportTemplateCell.DataCategoryValues.HARDWARE_COMPONENT
                    GetCellDataSource_HardwareComponent(cellValue, sourceData)
                ' Report information cells carry no data source, so GetTableStructure skips them
                ' before looking for a table.
                Case CustomReportTemplateCell.DataCategoryValues.REPORT_INFORMATION
                    sourceData.HasData = False
                Case CustomReportTemplateCell.DataCategoryValues.NOTES
                    GetCellDataSource_OrderNotes(cellValue, sourceData)
                Case Else
                    Throw New ApplicationException("Data category not defined:  Category ID = " + cellValue.DataCategory.ToString())
            End Select

            Return sourceData
        End Function

        Private Sub GetCellDataSource_FromTable(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            ' The names are used as the template stores them. A non-empty table name must still
            ' match a case in GetRelatedTable, or the cell is dropped there.
            sourceData.TableName = cellValue.RelatedTableData
            sourceData.FieldName = cellValue.RelatedFieldData

            ' VB's string = treats Nothing as equal to String.Empty, so a missing name and an
            ' empty name both mark the cell as having no data.
            If sourceData.TableName = String.Empty OrElse sourceData.FieldName = String.Empty Then
                sourceData.HasData = False
            End If

        End Sub

        ''' <summary>
        ''' All order information lands on the root table. There are three kinds of mapping. A GUID
        ''' column is paired with RelatedLookupTableName and RelatedDisplayField, naming the table
        ''' and column that hold the text for that GUID. A subscriber field takes the enum member's
        ''' name as FieldName and gets its value from a custom load function. None skips the cell.
        ''' Any value without a case throws.
        ''' </summary>
        Private Sub GetCellDataSource_OrderInfo(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            sourceData.TableName = Sch.WorkOrderMain.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.None
                    sourceData.HasData = False
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Account_Number
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.AccountGUID)
                    ' Some lookup names come from the schema's TblName and others are string
                    ' literals.
                    sourceData.RelatedLookupTableName = Common.Schema.BillingAccount.TblName
                    sourceData.RelatedDisplayField = Common.Schema.BillingAccount.Fields.Account_Number.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Customer_Code
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.CustomerCodeGUID)
                    sourceData.RelatedLookupTableName = "BillingCustomerCode"
                    sourceData.RelatedDisplayField = Common.Schema.BillingCustomerCode.Fields.Customer_Code.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Building
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.BuildingGUID)
                    sourceData.RelatedLookupTableName = "Building"
                    sourceData.RelatedDisplayField = Common.Schema.Building.Fields.Building_Name.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Created_By_User
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.Created_By_User_GUID)
                    sourceData.RelatedLookupTableName = "UserLookup"
                    sourceData.RelatedDisplayField = Common.Schema.UserLookup.Fields.User_Name.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Organization
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.OrganizationGUID)
                    sourceData.RelatedLookupTableName = "OrgData"
                    sourceData.RelatedDisplayField = Common.Schema.OrgData.Fields.Tracking_Center_Name.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Site
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.SiteGUID)
                    sourceData.RelatedLookupTableName = "Site"
                    sourceData.RelatedDisplayField = Common.Schema.Site.Fields.Site.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Subscriber_First_Name
                    ' The order table has no such column: FieldName is only the enum member's
                    ' name, unique per field. LoadSubscriberFirstName supplies the value from the
                    ' order row's GUID.
                    sourceData.FieldName = Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Subscriber_First_Name.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadSubscriberFirstName

                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Subscriber_Last_Name
                    sourceData.FieldName = Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Subscriber_Last_Name.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadSubscriberLastName

                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Subscriber_Email_Address
                    sourceData.FieldName = Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Subscriber_Email_Address.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadSubscriberEmailAddress

                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.[Switch]
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.SwitchGUID)
                    sourceData.RelatedLookupTableName = Common.Schema.Switch.TblName
                    sourceData.RelatedDisplayField = Common.Schema.Switch.Fields.Switch_Name.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.TCO
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.TCOGuid)
                    sourceData.RelatedLookupTableName = Common.Schema.TCOMain.TblName
                    sourceData.RelatedDisplayField = Common.Schema.TCOMain.Fields.Telephone_Control_Officer_Group.ToString
                Case Dropdown.SpecialValueDropdownManager.SpecialOrderFields.Work_Order_Category
                    sourceData.FieldName = Sch.WorkOrderMain.Fn(Common.Schema.WorkOrderMain.Fields.WorkOrderCategoryGUID)
                    sourceData.RelatedLookupTableName = "WorkOrderCategory"
                    sourceData.RelatedDisplayField = Common.Schema.WorkOrderCategory.Fields.Work_Order_Category.ToString
                Case Else
                    ThrowSpecialValueNotDefined("Order Information", cellValue)
            End Select

        End Sub

#Region " Circuit Method "

        ''' <summary>
        ''' Alternate name is the only value placed on the alternate circuit name table; the other
        ''' fields are GUID columns on the circuit table. None leaves TableName unset, which does no
        ''' harm because the cell is skipped before GetRelatedTable.
        ''' </summary>
        Private Sub GetCellDataSource_CircuitComponent(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.Alternate_Circuit_Name
                    sourceData.TableName = Sch.AltCircuitName.TableName
                    sourceData.FieldName = Sch.AltCircuitName.Fn(Common.Schema.CircuitAlternateName.Fields.Alternate_Circuit_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.Circuit_Type
                    sourceData.TableName = Sch.Circuit.TableName
                    sourceData.FieldName = Sch.Circuit.Fn(Common.Schema.Circuit.Fields.Circuit_Type_GUID)
                    ' Circuit type is resolved by a named lookup, while organization, site,
                    ' subscriber and TCO pass sourceData to the matching Relationship method.
                    sourceData.RelatedLookupTableName = "CircuitType"
                    sourceData.RelatedDisplayField = Common.Schema.CircuitType.Fields.Circuit_Type_Name.ToString


                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.Organization
                    sourceData.TableName = Sch.Circuit.TableName
                    sourceData.FieldName = Sch.Circuit.Fn(Common.Schema.Circuit.Fields.Organization_GUID)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.Site
                    sourceData.TableName = Sch.Circuit.TableName
                    sourceData.FieldName = Sch.Circuit.Fn(Common.Schema.Circuit.Fields.Site_GUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.Subscriber
                    sourceData.TableName = Sch.Circuit.TableName
                    sourceData.FieldName = Sch.Circuit.Fn(Common.Schema.Circuit.Fields.Subscriber_GUID)
                    relationship.Subscriber(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialCircuitComponentFields.TCO
                    sourceData.TableName = Sch.Circuit.TableName
                    sourceData.FieldName = Sch.Circuit.Fn(Common.Schema.Circuit.Fields.TCO_GUID)
                    relationship.TCO(sourceData)

                Case Else
                    ThrowSpecialValueNotDefined("Circuit Component", cellValue)

            End Select

        End Sub

#End Region

#Region " Order Notes Method "

        ''' <summary>
        ''' The table name is set before the switch, so even None cells name the note table; HasData
        ''' still causes them to be skipped. All note fields are columns of the note child of the
        ''' order.
        ''' </summary>
        Private Sub GetCellDataSource_OrderNotes(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.Note.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialNoteFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialNoteFields.Creation_Date
                    sourceData.FieldName = Sch.Note.Fn(Common.Schema.Note.Fields.Created_Date)

                Case Dropdown.SpecialValueDropdownManager.SpecialNoteFields.Created_By
                    sourceData.FieldName = Sch.Note.Fn(Common.Schema.Note.Fields.Last_Modified_Date)

                Case Dropdown.SpecialValueDropdownManager.SpecialNoteFields.Category
                    sourceData.FieldName = Sch.Note.Fn(Common.Schema.Note.Fields.Note_Category_GUID)
                    ' Category stores a GUID, which is shown through the NoteCategory lookup's
                    ' description column.
                    sourceData.RelatedLookupTableName = "NoteCategory"
                    sourceData.RelatedDisplayField = Common.Schema.NoteCategory.Fields.Note_Category_Desc.ToString


                Case Dropdown.SpecialValueDropdownManager.SpecialNoteFields.Subject
                    sourceData.FieldName = Sch.Note.Fn(Common.Schema.Note.Fields.Note_Subject)

                Case Dropdown.SpecialValueDropdownManager.SpecialNoteFields.Note_Text
                    sourceData.FieldName = Sch.Note.Fn(Common.Schema.Note.Fields.Note_Text)

                Case Else
                    ThrowSpecialValueNotDefined("Note Component", cellValue)

            End Select


        End Sub

#End Region

#Region " Segment Method "

        ''' <summary>
        ''' All segment fields are GUID columns on the segment table, each passed to the matching
        ''' Relationship method. Placing any of them also creates the circuit table, through
        ''' GetRelatedTable_SegmentTable.
        ''' </summary>
        Private Sub GetCellDataSource_SegmentComponent(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.Segment.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialSegmentComponentFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialSegmentComponentFields.Organization
                    sourceData.FieldName = Sch.Segment.Fn(Common.Schema.Segment.Fields.Organization_GUID)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialSegmentComponentFields.Subscriber
                    sourceData.FieldName = Sch.Segment.Fn(Common.Schema.Segment.Fields.Subscriber_GUID)
                    relationship.Subscriber(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialSegmentComponentFields.TCO
                    sourceData.FieldName = Sch.Segment.Fn(Common.Schema.Segment.Fields.TCO_GUID)
                    relationship.TCO(sourceData)

                Case Else
                    ThrowSpecialValueNotDefined("Segment Component", cellValue)

            End Select

        End Sub

#End Region

#Region "Other Number Component"

        ''' <summary>
        ''' This method serves the cell phone category. Every field is on the cell phone table.
        ''' Vendor and phone type use named lookups; organization, site and subscriber go through
        ''' Relationship.
        ''' </summary>
        Private Sub GetCellDataSource_NonSwitchNumberComponent(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.CellPhone.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialNonSwitchNumberComponentFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialNonSwitchNumberComponentFields.Organization
                    sourceData.FieldName = Sch.CellPhone.Fn(Common.Schema.CellPhoneMain.Fields.Cellular_Phone_Number_Provided_By)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialNonSwitchNumberComponentFields.Phone_Type
                    sourceData.FieldName = Sch.CellPhone.Fn(Common.Schema.CellPhoneMain.Fields.Cellular_Carrier_GUID)
                    sourceData.RelatedLookupTableName = "CellPhoneType"
                    sourceData.RelatedDisplayField = Common.Schema.CellPhoneType.Fields.Cell_Phone_Type.ToString


                Case Dropdown.SpecialValueDropdownManager.SpecialNonSwitchNumberComponentFields.Site
                    sourceData.FieldName = Sch.CellPhone.Fn(Common.Schema.CellPhoneMain.Fields.SiteGUID)
                    relationship.Site(sourceData)


                Case Dropdown.SpecialValueDropdownManager.SpecialNonSwitchNumberComponentFields.Subscriber
                    sourceData.FieldName = Sch.CellPhone.Fn(Common.Schema.CellPhoneMain.Fields.SubscriberGUID)
                    relationship.Subscriber(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialNonSwitchNumberComponentFields.Vendor
                    sourceData.FieldName = Sch.CellPhone.Fn(Common.Schema.CellPhoneMain.Fields.Vendor_GUID)
                    sourceData.RelatedLookupTableName = "Vendor"
                    sourceData.RelatedDisplayField = Common.Schema.Vendor.Fields.Vendor_Name.ToString

                Case Else
                    ThrowSpecialValueNotDefined("Non-Switch Number Component", cellValue)

            End Select

        End Sub

#End Region

#Region " HardwareComponent Method "

        ''' <summary>
        ''' All hardware fields are GUID columns on the hardware table. Type and vendor use named
        ''' lookups, while organization and site go through Relationship.
        ''' </summary>
        Private Sub GetCellDataSource_HardwareComponent(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.Hardware.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialHardwareComponentFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialHardwareComponentFields.Organization_Name
                    sourceData.FieldName = Sch.Hardware.Fn(Common.Schema.Hardware.Fields.Assigned_Org_GUID)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialHardwareComponentFields.Hardware_Type
                    sourceData.FieldName = Sch.Hardware.Fn(Common.Schema.Hardware.Fields.Hardware_Type_GUID)
                    sourceData.RelatedLookupTableName = "HardwareType"
                    sourceData.RelatedDisplayField = Common.Schema.HardwareType.Fields.Hardware_Type.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialHardwareComponentFields.Site
                    sourceData.FieldName = Sch.Hardware.Fn(Common.Schema.Hardware.Fields.Assigned_Site_GUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialHardwareComponentFields.Vendor_Name
                    sourceData.FieldName = Sch.Hardware.Fn(Common.Schema.Hardware.Fields.Manufacturer_GUID)
                    sourceData.RelatedLookupTableName = "Vendor"
                    sourceData.RelatedDisplayField = Common.Schema.Vendor.Fields.Vendor_Name.ToString

                Case Else
                    ThrowSpecialValueNotDefined("Hardware Component", cellValue)

            End Select

        End Sub

#End Region

#Region " Account Management Method "

        ''' <summary>
        ''' Fields come from the billed assignment accounts table, which GetRelatedTable places
        ''' under the billed assignment with a date filter builder attached.
        ''' </summary>
        Private Sub GetCellDataSource_AccountManagement(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.AcctManagement.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Charge_Type
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.ChargeType)
                    ' Charge_Type records in EnumType the enum that its stored value belongs to,
                    ' instead of naming a lookup table.
                    sourceData.EnumType = GetType(DTO.Table.BilledAssignmentAccounts.ChargeType)

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Site
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.SiteGUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Subscriber
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.SubscriberGUID)
                    relationship.Subscriber(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Organization
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.OrganizationGUID)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Account
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID)
                    relationship.Account(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Billing_Start_Date
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.Acct_Remarks_1)

                Case Dropdown.SpecialValueDropdownManager.SpecialAccountManagementFields.Billing_End_Date
                    sourceData.FieldName = Sch.AcctManagement.Fn(Common.Schema.BilledAssignmentAccounts.Fields.Acct_Remarks_2)

                Case Else
                    ThrowSpecialValueNotDefined("Account Management", cellValue)

            End Select

        End Sub

#End Region

#Region " Customer Accounting Method "

        ''' <summary>
        ''' Customer accounting fields come from the customer code association table under the
        ''' billed assignment. It gets the same end date filter as account management.
        ''' </summary>
        Private Sub GetCellDataSource_CustomerAccounting(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.CustomerAccounting.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.Site
                    sourceData.FieldName =
                        Sch.CustomerAccounting.Fn(Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.SiteGUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.Subscriber
                    sourceData.FieldName =
                        Sch.CustomerAccounting.Fn(Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.SubscriberGUID)
                    relationship.Subscriber(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.Organization
                    sourceData.FieldName =
                        Sch.CustomerAccounting.Fn(Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.Customer_Code
                    sourceData.FieldName =
                        Sch.CustomerAccounting.Fn(Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID)
                    relationship.CustomerCode(sourceData)


                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.Billing_Start_Date
                    sourceData.FieldName = Sch.CustomerAccounting.Fn(Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date)

                Case Dropdown.SpecialValueDropdownManager.SpecialCustomerAccountingFields.Billing_End_Date
                    sourceData.FieldName = Sch.CustomerAccounting.Fn(Common.Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date)
                Case Else
                    ThrowSpecialValueNotDefined("Customer Accounting", cellValue)

            End Select

        End Sub

#End Region

#Region " Equipment and Services Method "

        ''' <summary>
        ''' Fields are spread over four tables. Per-assignment values, including the view's
        ''' additional cost columns, sit on the standard assigned equipment view. The other fields
        ''' sit on equipment item, equipment main or the billed assignment. The table a field names
        ''' decides how long a chain GetRelatedTable builds. Equipment item and main are reached
        ''' through whichever assigned view UseDynamicBilling picks, which need not be the view this
        ''' category names.
        ''' </summary>
        Private Sub GetCellDataSource_EquipmentAndServices(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Quantity
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Quantity)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Location
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Location)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Install_Date
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Install_Date)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Equipment_Or_Service_Name
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Total_One_Time_Cost
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    ' Cost totals are additional fields of the view, not columns of the assigned
                    ' item table.
                    sourceData.FieldName = Sch.AssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_One_Time_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Delete_Date
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Total_Recurring_Cost
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost)

                ' These two fields come from the billed assignment itself, so they need no
                ' equipment tables at all.
                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Related_Configured_Item_Name
                    sourceData.TableName = Sch.BilledAssn.TableName
                    sourceData.FieldName = Sch.BilledAssn.Fn(Common.Schema.BilledAssignment.Fields.Item_Number_or_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Related_Configured_Item_Type
                    sourceData.TableName = Sch.BilledAssn.TableName
                    sourceData.FieldName = Sch.BilledAssn.Fn(Common.Schema.BilledAssignment.Fields.Item_Type)
                    ' Item type is stored as an enum value, and EnumType records which enum it
                    ' belongs to.
                    sourceData.EnumType = GetType(DTO.Table.BilledAssignment.ItemType)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Related_Work_Order_Number
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID)
                    ' The work order GUID of the assignment is passed to
                    ' Relationship.WorkOrderOrTrouble.
                    relationship.WorkOrderOrTrouble(sourceData)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Serial_Number
                    ' Serial number lives on the equipment item table itself.
                    sourceData.TableName = Sch.EquipItem.TableName
                    sourceData.FieldName = Sch.EquipItem.Fn(Common.Schema.EquipmentServiceItem.Fields.Serial_Number)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.One_Time_Cost_Per_Item
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Recurring_Cost_Per_Item
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Type
                    sourceData.TableName = Sch.Equipment.TableName
                    ' Type is read as the EquipmentServiceTypeGUID column on equipment main, with
                    ' a lookup into the equipment type table. No equipment type child table is
                    ' created for it.
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
                    sourceData.RelatedLookupTableName = Sch.EquipType.TableName
                    sourceData.RelatedDisplayField = Sch.EquipType.Fn(Common.Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Notes
                    sourceData.TableName = Sch.AssnEquip.ViewName
                    sourceData.FieldName = Sch.AssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Notes)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Part_Name
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.Part_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Part_Number
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.Part_Number)

                Case Else
                    ThrowSpecialValueNotDefined("Equipment and Services", cellValue)

            End Select

        End Sub

#End Region

#Region " Dynamic Equipment and Services Method "

        'VXC-140 modifications for Cisco Primary

        Private Sub GetCellDataSource_DynamicEquipmentAndServices(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            ' Mirrors GetCellDataSource_EquipmentAndServices, with the dynamic assigned view in
            ' place of the standard one. The equipment main, equipment item and billed assignment
            ' fields are the same as in the standard category, so they resolve to the same tables
            ' for both categories.
            Dim relationship As New Relationship

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Quantity
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Quantity)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Location
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Location)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Install_Date
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Install_Date)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Equipment_Or_Service_Name
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Total_One_Time_Cost
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_One_Time_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Delete_Date
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Total_Recurring_Cost
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Related_Configured_Item_Name
                    sourceData.TableName = Sch.BilledAssn.TableName
                    sourceData.FieldName = Sch.BilledAssn.Fn(Common.Schema.BilledAssignment.Fields.Item_Number_or_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Related_Configured_Item_Type
                    sourceData.TableName = Sch.BilledAssn.TableName
                    sourceData.FieldName = Sch.BilledAssn.Fn(Common.Schema.BilledAssignment.Fields.Item_Type)
                    sourceData.EnumType = GetType(DTO.Table.BilledAssignment.ItemType)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Related_Work_Order_Number
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID)
                    relationship.WorkOrderOrTrouble(sourceData)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Serial_Number
                    sourceData.TableName = Sch.EquipItem.TableName
                    sourceData.FieldName = Sch.EquipItem.Fn(Common.Schema.EquipmentServiceItem.Fields.Serial_Number)


                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.One_Time_Cost_Per_Item
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Recurring_Cost_Per_Item
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.FnAdditional(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Type
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
                    sourceData.RelatedLookupTableName = Sch.EquipType.TableName
                    sourceData.RelatedDisplayField = Sch.EquipType.Fn(Common.Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Notes
                    sourceData.TableName = Sch.DynamicAssnEquip.ViewName
                    sourceData.FieldName = Sch.DynamicAssnEquip.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Notes)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Part_Name
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.Part_Name)

                Case Dropdown.SpecialValueDropdownManager.SpecialEquipmentAndServiceFields.Part_Number
                    sourceData.TableName = Sch.Equipment.TableName
                    sourceData.FieldName = Sch.Equipment.Fn(Common.Schema.EquipmentServiceMain.Fields.Part_Number)

                Case Else
                    ThrowSpecialValueNotDefined("Dynamic Equipment and Services", cellValue)

            End Select

        End Sub

#End Region

#Region " Set Management Component Method "

        ''' <summary>
        ''' Five fields are not columns of set main: primary directory number, personnel, job
        ''' description, class of service and class of restriction. For these, FieldName only has to
        ''' be unique on the table, and the Load functions below compute each value per row from the
        ''' set's GUID.
        ''' </summary>
        Private Sub GetCellDataSource_SetManagementComponent(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            Dim relationship As New Relationship

            sourceData.TableName = Sch.SetMain.TableName

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Organization
                    sourceData.FieldName = Sch.SetMain.Fn(Common.Schema.SetMain.Fields.OrganizationGUID)
                    relationship.Organization(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Port
                    sourceData.FieldName = Sch.SetMain.Fn(Common.Schema.SetMain.Fields.PortGUID)
                    sourceData.RelatedLookupTableName = "PortDetail"
                    sourceData.RelatedDisplayField = Common.Schema.PortDetail.Fields.Port_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Primary_Directory_Number
                    sourceData.FieldName = Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Primary_Directory_Number.ToString
                    ' The primary directory number comes from the number plan listing behind the
                    ' set's primary button.
                    sourceData.CustomLoadFunction = AddressOf LoadPrimaryNumber

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Set_Type
                    sourceData.FieldName = Sch.SetMain.Fn(Common.Schema.SetMain.Fields.SetTypeGUID)
                    sourceData.RelatedLookupTableName = "SetType"
                    sourceData.RelatedDisplayField = Common.Schema.SetType.Fields.Set_Type_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Site
                    sourceData.FieldName = Sch.SetMain.Fn(Common.Schema.SetMain.Fields.SiteGUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.[Switch]
                    sourceData.FieldName = Sch.SetMain.Fn(Common.Schema.SetMain.Fields.SwitchGUID)
                    sourceData.RelatedLookupTableName = Common.Schema.Switch.TblName
                    sourceData.RelatedDisplayField = Common.Schema.Switch.Fields.Switch_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Personnel
                    ' Personnel and job description come from the directory line of the primary
                    ' button.
                    sourceData.FieldName = Common.Schema.DirectoryLine.Fields.Personnel.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadPersonnelName

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Job_Description
                    sourceData.FieldName = Common.Schema.DirectoryLine.Fields.Job_Description.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadJobDescription

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Class_of_Service
                    ' Class of service and class of restriction come through the directory line's
                    ' property record.
                    sourceData.FieldName = Common.Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadClassOfService

                Case Dropdown.SpecialValueDropdownManager.SpecialSetManagementComponentFields.Class_of_Restriction
                    sourceData.FieldName = Common.Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString
                    sourceData.CustomLoadFunction = AddressOf LoadClassOfRestriction

                Case Else
                    ThrowSpecialValueNotDefined("Set Management Component", cellValue)

            End Select

        End Sub

#Region " Custom Data Loading - Set Management "

        ''' <summary>
        ''' Each set management loader walks from the set to its primary button and then to its
        ''' directory line, starting from the row's GUID. Because these cells sit on the set main
        ''' table, that GUID is the set's. Any missing step returns String.Empty. Personnel and job
        ''' description stop at the directory line.
        ''' </summary>
        Private Function LoadPersonnelName(drLookup As DataRow) As Object

            Dim setGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drLookup("GUID"))

            Dim setRecord As ps.SetMain.FieldValueClass = LoadSetRecord(setGuid)
            If setRecord Is Nothing Then Return String.Empty

            Dim primaryButtonRecordTemp As ps.SetButton.FieldValueClass = LoadPrimaryButton(setRecord)
            If primaryButtonRecordTemp Is Nothing Then Return String.Empty

            Dim dirLine As ps.DirectoryLine.FieldValueClass = LoadDirectoryLine(primaryButtonRecordTemp)
            If dirLine Is Nothing Then Return String.Empty

            Return dirLine.Personnel

        End Function

        ''' <summary>
        ''' Follows the same walk as LoadPersonnelName and returns the job description instead.
        ''' </summary>
        Private Function LoadJobDescription(drLookup As DataRow) As Object

            Dim setGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drLookup("GUID"))

            Dim setRecord As ps.SetMain.FieldValueClass = LoadSetRecord(setGuid)
            If setRecord Is Nothing Then Return String.Empty

            Dim primaryButtonRecordTemp As ps.SetButton.FieldValueClass = LoadPrimaryButton(setRecord)
            If primaryButtonRecordTemp Is Nothing Then Return String.Empty

            Dim dirLine As ps.DirectoryLine.FieldValueClass = LoadDirectoryLine(primaryButtonRecordTemp)
            If dirLine Is Nothing Then Return String.Empty

            Return dirLine.JobDescription

        End Function

        ''' <summary>
        ''' Goes two steps further than the personnel loader: from the directory line to its
        ''' properties, then to the class of service row named by ClassOfServiceGUID. Only the first
        ''' returned row is read. The value is returned as stored, so a database null comes back as
        ''' DBNull rather than String.Empty.
        ''' </summary>
        Private Function LoadClassOfService(drLookup As DataRow) As Object

            Dim setGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drLookup("GUID"))

            Dim setRecord As ps.SetMain.FieldValueClass = LoadSetRecord(setGuid)
            If setRecord Is Nothing Then Return String.Empty

            Dim primaryButtonRecSet As ps.SetButton.FieldValueClass = LoadPrimaryButton(setRecord)
            If primaryButtonRecSet Is Nothing Then Return String.Empty

            Dim dirLine As ps.DirectoryLine.FieldValueClass = LoadDirectoryLine(primaryButtonRecSet)
            If dirLine Is Nothing Then Return String.Empty

            Dim directoryProps As ps.DirectoryLineProps.FieldValueClass =
                LoadDirectoryProperties(dirLine)
            If directoryProps Is Nothing Then Return String.Empty


            ' Using disposes the loader even when the Return inside the block runs.
            Using DA As New DAODataCommand.DataLoaderByGUID(Of SwitchClassOfService)
                Dim dr = DA.LoadTable(directoryProps.ClassOfServiceGUID)

                If Utilities.ADOMod.IsDataTableWithRows(dr) Then
                    Return dr.Rows(0)(DA.Sch.Fn(SwitchClassOfService.Fields.Class_Of_Service))
                Else
                    Return String.Empty
                End If

            End Using


        End Function

        'Brings in the class of restriction
        Private Function LoadClassOfRestriction(drLookup As DataRow) As Object

            ' Follows the same walk as LoadClassOfService and ends at the class of restriction row
            ' named by ClassOfRestrictionGUID.
            Dim setGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drLookup("GUID"))

            Dim setRecord As ps.SetMain.FieldValueClass = LoadSetRecord(setGuid)
            If setRecord Is Nothing Then Return String.Empty

            Dim primaryButtonRecSet As ps.SetButton.FieldValueClass = LoadPrimaryButton(setRecord)
            If primaryButtonRecSet Is Nothing Then Return String.Empty

            Dim dirLine As ps.DirectoryLine.FieldValueClass = LoadDirectoryLine(primaryButtonRecSet)
            If dirLine Is Nothing Then Return String.Empty

            Dim directoryProps As ps.DirectoryLineProps.FieldValueClass =
                LoadDirectoryProperties(dirLine)
            If directoryProps Is Nothing Then Return String.Empty


            Using DA As New DAODataCommand.DataLoaderByGUID(Of SwitchClassOfRestriction)
                Dim dr = DA.LoadTable(directoryProps.ClassOfRestrictionGUID)

                If Utilities.ADOMod.IsDataTableWithRows(dr) Then
                    Return dr.Rows(0)(DA.Sch.Fn(SwitchClassOfRestriction.Fields.Class_Of_Restriction))
                Else
                    Return String.Empty
                End If

            End Using


        End Function

        ''' <summary>
        ''' From the directory line, the number plan listing supplies the directory number returned
        ''' for the set.
        ''' </summary>
        Private Function LoadPrimaryNumber(drLookup As DataRow) As Object

            Dim setGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drLookup("GUID"))

            Dim setRecord As ps.SetMain.FieldValueClass = LoadSetRecord(setGuid)
            If setRecord Is Nothing Then Return String.Empty

            Dim primaryButtonRecSet As ps.SetButton.FieldValueClass = LoadPrimaryButton(setRecord)
            If primaryButtonRecSet Is Nothing Then Return String.Empty

            Dim dirLine As ps.DirectoryLine.FieldValueClass = LoadDirectoryLine(primaryButtonRecSet)
            If dirLine Is Nothing Then Return String.Empty

            Dim numPlan As Common.Helpers.Table.NumberPlan.Listing.FieldValueClass = LoadNumberPlanListing(dirLine)
            If numPlan Is Nothing Then Return String.Empty

            Return numPlan.DirectoryNumber


        End Function

        ''' <summary>
        ''' The subscriber loaders read the root order row. Its GUID is the work order's, the order
        ''' supplies SubscriberGUID, and the subscriber record supplies the value. Unlike the set
        ''' loaders, they return Nothing rather than String.Empty when nothing is found.
        ''' </summary>
        Private Function LoadSubscriberFirstName(drLookup As DataRow) As Object

            Dim subscriber As DTO.Table.SubscriberMain.DTOBasic = LoadSubscriberFromOrderRow(drLookup)
            If subscriber Is Nothing Then Return Nothing

            Return subscriber.FirstName

        End Function

        ''' <summary>
        ''' Follows the same lookup as LoadSubscriberFirstName and returns the last name.
        ''' </summary>
        Private Function LoadSubscriberLastName(drLookup As DataRow) As Object

            Dim subscriber As DTO.Table.SubscriberMain.DTOBasic = LoadSubscriberFromOrderRow(drLookup)
            If subscriber Is Nothing Then Return Nothing

            Return subscriber.LastName

        End Function

        ''' <summary>
        ''' Follows the same lookup as LoadSubscriberFirstName and returns the email address.
        ''' </summary>
        Private Function LoadSubscriberEmailAddress(drLookup As DataRow) As Object

            Dim subscriber As DTO.Table.SubscriberMain.DTOBasic = LoadSubscriberFromOrderRow(drLookup)
            If subscriber Is Nothing Then Return Nothing

            Return subscriber.EmailAddress

        End Function

        Private Function LoadSubscriberFromOrderRow(drLookup As DataRow) As DTO.Table.SubscriberMain.DTOBasic

            Dim orderGuid As Guid = Utilities.GuidHelper.ObjectToGuid(drLookup("GUID"))

            Dim workOrder As DTO.Table.WorkOrderMain.DTOBasic = LoadWorkOrder(orderGuid)
            If workOrder IsNot Nothing Then
                ' GetValueOrDefault turns a null SubscriberGUID into Guid.Empty before the
                ' subscriber lookup.
                Return LoadSubscriber(workOrder.SubscriberGUID.GetValueOrDefault())
            Else
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' Both wrappers load one DTO by GUID through LoadSingleRecordDTO.
        ''' </summary>
        Private Function LoadWorkOrder(recordGuid As Guid) As DTO.Table.WorkOrderMain.DTOBasic
            Return LoadSingleRecordDTO(Of DTO.Table.WorkOrderMain.DTOBasic)(recordGuid)
        End Function

        Private Function LoadSubscriber(recordGuid As Guid) As DTO.Table.SubscriberMain.DTOBasic
            Return LoadSingleRecordDTO(Of DTO.Table.SubscriberMain.DTOBasic)(recordGuid)
        End Function

        ''' <summary>
        ''' T must be a DTO type with a parameterless constructor. TryLoadDataByGuid does the load,
        ''' and the loader is disposed when the Using block ends, after the value has been returned.
        ''' </summary>
        Private Function LoadSingleRecordDTO(Of T As {IDTOBase, New})(recordGuid As Guid) As T

            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

            Using loader As New DAODataCommand.StandardLoadSingle(Of T)
                Return loader.TryLoadDataByGuid(recordGuid)
            End Using

        End Function

        ''' <summary>
        ''' Takes the first row returned for the GUID and returns its values. When
        ''' SetCurrentRowToFirstRow returns False, the method falls through and returns Nothing.
        ''' LoadDirectoryLine, LoadNumberPlanListing and LoadDirectoryProperties follow the same
        ''' pattern.
        ''' </summary>
        Private Function LoadSetRecord(setGuid As Guid) As ps.SetMain.FieldValueClass

            Using loader As New Common.Helpers.DAOCore.OldSet.SetMainLoader
                Dim dt As DataTable = loader.LoadTable(setGuid)
                Dim setHelper As New ps.SetMain(loader.Sch, dt)
                If setHelper.SetCurrentRowToFirstRow(False) Then Return setHelper.Values
            End Using

            Return Nothing

        End Function

        ''' <summary>
        ''' Reads all the set's buttons once. Example: buttons numbered 3, 1 and 2, with primary
        ''' number button 2: the loop returns button 2 as soon as it reaches it. If the set has no
        ''' primary number, or no button carries that number, the lowest number wins, here 1. With
        ''' equal numbers the first one read is kept, because the comparison is strict. A set with
        ''' no buttons returns Nothing.
        ''' </summary>
        Private Function LoadPrimaryButton(setRecord As ps.SetMain.FieldValueClass) As ps.SetButton.FieldValueClass

            Using loader As New Common.Helpers.DAOCore.OldSet.LoadSetButtonBySetMainGuid
                Dim dt As DataTable = loader.LoadTable(setRecord.GUID)
                Dim buttonHelper As New ps.SetButton(loader.Sch, dt)
                Dim buttons As List(Of ps.SetButton.FieldValueClass) = buttonHelper.GetAllRowValues()
                Dim lowestButton As ps.SetButton.FieldValueClass = Nothing

                For Each button As ps.SetButton.FieldValueClass In buttons
                    'Use the primary number button when it is set
                    If setRecord.IsPrimaryNumberSet AndAlso button.ButtonNumber = setRecord.PrimaryNumberButtonNumber Then Return button
                    'Otherwise fall back to the lowest button number
                    If lowestButton Is Nothing OrElse lowestButton.ButtonNumber > button.ButtonNumber Then lowestButton = button
                Next

                ' Reached only when no button matched the primary number, so the fallback decides.
                Return lowestButton
            End Using

        End Function

        ''' <summary>
        ''' If the button has several directory lines, only the first returned is used.
        ''' </summary>
        Private Function LoadDirectoryLine(buttonRecord As ps.SetButton.FieldValueClass) As ps.DirectoryLine.FieldValueClass

            Using loader As New Common.Helpers.DAOCore.OldSet.LoadDirectoryLineByButtonGuid
                Dim dt As DataTable = loader.LoadTable(buttonRecord.GUID)
                Dim lineHelper As New ps.DirectoryLine(loader.Sch, dt)
                If lineHelper.SetCurrentRowToFirstRow(False) Then Return lineHelper.Values
            End Using

            Return Nothing

        End Function

        ''' <summary>
        ''' Reads the listing named by the directory line's NumberPlanListingGUID and uses the first
        ''' row only.
        ''' </summary>
        Private Function LoadNumberPlanListing(directoryRecord As ps.DirectoryLine.FieldValueClass) As Common.Helpers.Table.NumberPlan.Listing.FieldValueClass

            Using loader As New Common.Helpers.DAOCore.NumberPlan.ListingLoader
                Dim dt As DataTable = loader.LoadTable(directoryRecord.NumberPlanListingGUID)
                Dim listingHelper As New Common.Helpers.Table.NumberPlan.Listing(loader.Sch, dt)
                If listingHelper.SetCurrentRowToFirstRow(False) Then Return listingHelper.Values
            End Using

            Return Nothing

        End Function

        ''' <summary>
        ''' Reads the properties record named by DirLinePropsGUID and uses the first row only.
        ''' </summary>
        Private Function LoadDirectoryProperties(directoryRecord As ps.DirectoryLine.FieldValueClass) As ps.DirectoryLineProps.FieldValueClass

            Using loader As New Common.Helpers.DAOCore.OldSet.DirectoryPropertiesLoader
                Dim dt As DataTable = loader.LoadTable(directoryRecord.DirLinePropsGUID)
                Dim propsHelper As New ps.DirectoryLineProps(loader.Sch, dt)
                If propsHelper.SetCurrentRowToFirstRow(False) Then Return propsHelper.Values
            End Using

            Return Nothing

        End Function

#End Region

#End Region

#Region " Connectivity Method "

        ''' <summary>
        ''' Fields are split over the three connectivity levels. Location fields sit on the
        ''' connectivity view itself. Cross site, building and terminal sit on the terminal list.
        ''' Cable, path, frame, binding post, row, block and pin sit on the path list. Which level a
        ''' field names decides how deep a chain GetRelatedTable builds.
        ''' </summary>
        Private Sub GetCellDataSource_Connectivity(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties, Optional alternateTableSuffix As String = Nothing)

            Dim relationship As New Relationship

            Select Case cellValue.SpecialDataValue
                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.None
                    sourceData.HasData = False

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Assigned_Building
                    ' The main-level fields set TableName from Sch.ConnectMain.TableName, and the
                    ' terminal and path fields use ViewName.
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.BuildingGUID)

                    sourceData.RelatedLookupTableName = "Building"
                    sourceData.RelatedDisplayField = Common.Schema.Building.Fields.Building_Name.ToString


                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Assigned_Site
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.SiteGUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Connectivity_Misc_1
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.Connectivity_Misc_1)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Connectivity_Misc_2
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.Connectivity_Misc_2)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Connectivity_Misc_3
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.Connectivity_Misc_3)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Cross_Site
                    ' The cross fields read from the terminal list, so they need the connectivity
                    ' and terminal tables.
                    sourceData.TableName = Sch.ConnectTrnl.ViewName
                    sourceData.FieldName = Sch.ConnectTrnl.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.SiteGUID)
                    relationship.Site(sourceData)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Cross_Building
                    sourceData.TableName = Sch.ConnectTrnl.ViewName
                    sourceData.FieldName = Sch.ConnectTrnl.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.BuildingGUID)

                    sourceData.RelatedLookupTableName = "Building"
                    sourceData.RelatedDisplayField = Common.Schema.Building.Fields.Building_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Cross_Terminal
                    sourceData.TableName = Sch.ConnectTrnl.ViewName
                    sourceData.FieldName = Sch.ConnectTrnl.Fn(Common.Schema.View.ConnectivityTerminalList.Fields.TerminalGUID)

                    sourceData.RelatedLookupTableName = "Terminal"
                    sourceData.RelatedDisplayField = Common.Schema.Terminal.Fields.Terminal_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Cross_Cable
                    ' Cable and path store GUIDs, which are shown through the connection group and
                    ' connection path lookups.
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.ConnectionGUID)

                    sourceData.RelatedLookupTableName = "ConnectionGroup"
                    sourceData.RelatedDisplayField = Common.Schema.ConnectionGroup.Fields.Connection_Group_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Cross_Path
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.ConnectionPathGUID)

                    sourceData.RelatedLookupTableName = "ConnectionPath"
                    sourceData.RelatedDisplayField = Common.Schema.ConnectionPath.Fields.Connection_Path_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.In_Binding_Post
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.In_Binding_Post)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.In_Frame
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.InFrameGUID)

                    sourceData.RelatedLookupTableName = "TerminalFrame"
                    sourceData.RelatedDisplayField = Common.Schema.TerminalFrame.Fields.Frame_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.In_Row
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.In_Row)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.In_Block
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.In_Block)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.In_Pin
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.In_Pin)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Out_Binding_Post
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.Out_Binding_Post)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Out_Frame
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.OutFrameGUID)

                    sourceData.RelatedLookupTableName = "TerminalFrame"
                    sourceData.RelatedDisplayField = Common.Schema.TerminalFrame.Fields.Frame_Name.ToString

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Out_Row
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.Out_Row)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Out_Block
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.Out_Block)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Out_Pin
                    sourceData.TableName = Sch.ConnectPath.ViewName
                    sourceData.FieldName = Sch.ConnectPath.Fn(Common.Schema.View.ConnectivityPathList.Fields.Out_Pin)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Floor
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.Floor)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Room
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.Room)

                Case Dropdown.SpecialValueDropdownManager.SpecialConnectivityFields.Jack
                    sourceData.TableName = Sch.ConnectMain.TableName
                    sourceData.FieldName = Sch.ConnectMain.Fn(Common.Schema.View.Connectivity.Fields.Jack)

                Case Else
                    ThrowSpecialValueNotDefined("Connectivity", cellValue)

            End Select

            ' Written after the switch, so the suffix is recorded whichever branch ran, None
            ' included. It stays Nothing for plain connectivity. GetRelatedTable passes it to the
            ' connectivity methods as inMemoryTableSuffix.
            sourceData.InMemoryTableSuffix = alternateTableSuffix

        End Sub

#End Region

#Region "WorkFlow Custom Method "

        ''' <summary>
        ''' Each custom field becomes its own column on the workflow table, named by the field's
        ''' GUID text, so two cells for the same field share one column. The GUID is also kept in
        ''' WorkFlowCustomFieldGUID. An empty GUID means no field was chosen, and the cell is
        ''' skipped.
        ''' </summary>
        Private Sub GetCellDataSource_WorkFlowCustomFields(cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass, sourceData As CellDataProperties)

            If cellValue.WorkOrderCustomFieldGUID = Guid.Empty Then
                sourceData.HasData = False
            Else
                'Determine the custom field data type to determine the source table.
                sourceData.TableName = mc_WorkFlowTableName
                sourceData.WorkFlowCustomFieldGUID = cellValue.WorkOrderCustomFieldGUID
                sourceData.FieldName = cellValue.WorkOrderCustomFieldGUID.ToString
            End If

        End Sub

#End Region 'WorkFlow Custom Method


        ''' <summary>
        ''' Always throws. Each special-value handler calls it from its Case Else, and those
        ''' handlers run from GetCellDataSource outside GetTableStructure's Try, so an unrecognised
        ''' special value ends the build. The message holds the category name and the ToString of
        ''' the value.
        ''' </summary>
        Private Sub ThrowSpecialValueNotDefined(p_categoryName As String, cellValue As Common.Helpers.Table.CustomReport.Cell.FieldValueClass)
            Throw New ApplicationException("Special data value not defined for " + p_categoryName + " category.  Value ID = " + cellValue.SpecialDataValue.ToString)
        End Sub

#Region " Related Tables Schema "

        ''' <summary>
        ''' A single set of schema instances shared by all table-path and data-source methods of one
        ''' builder; its fields are ReadOnly and created with the builder. Each entry's TableName or
        ''' ViewName is the string that cell data sources and child tables are matched by.
        ''' </summary>
        Public Class RelatedSchema

            Public ReadOnly WorkOrderMain As New Common.Schema.WorkOrderMain
            Public ReadOnly BilledAssn As New Common.Schema.BilledAssignment
            Public ReadOnly AcctManagement As New Common.Schema.BilledAssignmentAccounts
            Public ReadOnly CustomerAccounting As New Common.Schema.CustomerCodeBilledAssignmentAssoc
            Public ReadOnly Equipment As New Common.Schema.EquipmentServiceMain
            Public ReadOnly EquipItem As New Common.Schema.EquipmentServiceItem
            ''' <summary>
            ''' The two assigned equipment entries are views, so the methods above use their
            ''' ViewName.
            ''' </summary>
            Public ReadOnly AssnEquip As New Common.Schema.View.EquipmentServiceItemAssignedList
            Public ReadOnly DynamicAssnEquip As New Common.Schema.View.EquipmentServiceItemAssignedListDynamic
            Public ReadOnly EquipType As New Common.Schema.EquipmentServiceType


            Public ReadOnly SetMain As New Common.Schema.SetMain
            Public ReadOnly ClassOfService As New Common.Schema.SwitchClassOfService
            Public ReadOnly Circuit As New Common.Schema.Circuit
            Public ReadOnly Segment As New Common.Schema.Segment
            Public ReadOnly AltCircuitName As New Common.Schema.CircuitAlternateName
            Public ReadOnly CellPhone As New Common.Schema.CellPhoneMain
            Public ReadOnly Subscriber As New Common.Schema.SubscriberMain
            Public ReadOnly Hardware As New Common.Schema.Hardware
            Public ReadOnly StandardSetDevice As New Common.Schema.StandardSetDevice
            Public ReadOnly BulkImportProject As New Common.Schema.BulkImportProject
            Public ReadOnly Account As New Common.Schema.BillingAccount
            Public ReadOnly AuthCode As New Common.Schema.AuthorizationCode
            Public ReadOnly GeneralTask As New Common.Schema.GeneralTaskMain
            Public ReadOnly LandRadio As New Common.Schema.LandRadio
            ''' <summary>
            ''' The connectivity, terminal and path entries are views as well, matched by ViewName
            ''' in GetRelatedTable.
            ''' </summary>
            Public ReadOnly ConnectMain As New Common.Schema.View.Connectivity
            Public ReadOnly ConnectTrnl As New Common.Schema.View.ConnectivityTerminalList
            Public ReadOnly ConnectPath As New Common.Schema.View.ConnectivityPathList
            Public ReadOnly Note As New Common.Schema.Note
            Public ReadOnly CiscoPrimary As New Common.Schema.View.CiscoMenuListPrimary
            Public ReadOnly AS5300 As New Common.Schema.View.AS5300MenuList

        End Class

#End Region

        ''' <summary>
        ''' Limits related account rows by end date when the search is built. It is marked
        ''' Serializable, as is the customer accounting builder.
        ''' </summary>
        <Serializable> Public Class AccountManagementCustomSearchBuilder

            Implements Transfer.Data.ICustomSearchBuilder

            Public Function BuildSearchGroup(trRelated As Transfer.Data.Row, childTable As Transfer.Data.Table) As Utilities.Search.Group Implements Transfer.Data.ICustomSearchBuilder.BuildSearchGroup

                ' If the table already has a Billing_End_Date column, no filter is added and
                ' Nothing is returned, so the rows are not filtered by end date.
                If childTable.Columns.Contains("Billing_End_Date") Then
                    'Shouldn't add additional search for blank end date as it is a billing end date
                    Return Nothing
                End If

                ' An Or group passes a row if either item matches. Example: when the filter is
                ' built on a given day, a row ending that day fails the greater-than test and is
                ' left out, a row ending the next day passes, and a row with no end date passes
                ' through the null test. Date.Now.Date is the local date at the moment
                ' BuildSearchGroup runs.
                Dim searchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

                'Add a search group item for record that has not yet ended
                searchGroup.Items.Add(New Utilities.Search.Item("Billing_End_Date", ">", Date.Now.Date, DbType.Date))

                'for an empty or null end date record.
                searchGroup.Items.Add(Utilities.Search.Item.NewIsNullSearch("Billing_End_Date", True))
                Return searchGroup

            End Function
        End Class

        ''' <summary>
        ''' The same filter as AccountManagementCustomSearchBuilder, attached to the customer
        ''' accounting table instead. The two bodies are identical.
        ''' </summary>
        <Serializable> Public Class CustomerAccountingCustomSearchBuilder

            Implements Transfer.Data.ICustomSearchBuilder

            Public Function BuildSearchGroup(trRelated As Transfer.Data.Row, childTable As Transfer.Data.Table) As Utilities.Search.Group Implements Transfer.Data.ICustomSearchBuilder.BuildSearchGroup

                ' As for account management, a table that already has a Billing_End_Date column
                ' gets no filter, and Nothing is returned.
                If childTable.Columns.Contains("Billing_End_Date") Then
                    'Shouldn't add additional search for blank end date as it is a billing end date
                    Return Nothing
                End If

                Dim searchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

                'Add a search group item for record that has not yet ended
                searchGroup.Items.Add(New Utilities.Search.Item("Billing_End_Date", ">", Date.Now.Date, DbType.Date))

                'for an empty or null end date record.
                searchGroup.Items.Add(Utilities.Search.Item.NewIsNullSearch("Billing_End_Date", True))
                Return searchGroup

            End Function
        End Class

    End Class

End Namespace
