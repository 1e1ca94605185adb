' Describes database views over vendor invoices, their import files and the equipment or service
' items imported from them, as nested classes of the partial View class. In the two
' equipment-service detail classes, GetFields builds the column list from per-table schema
' accessors and ViewFields caches it in m_DbFields. CreateViewSelectQueryText then renders that
' list as a select clause, appends FROM, and chains inner joins from invoice to import file to
' assigned item to item to main record to type. Two cost columns in each of those classes are
' computed SQL expressions rather than plain columns. Every column is keyed by a member name of
' the class's Fields enum, so the enum and the keys passed to lst.Add must stay in step for
' ViewFieldItem lookups to work.
Imports System.Text
Imports Unique.CoreBase.Root.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.BusinessCore

Namespace Schema

Partial Public Class View


#Region "Classes"

    ''' <summary>
    ''' Used to create Import Results file info on the download screen.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class VendorInvoiceFailedRowImport
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Properties"

        ''' <summary>
        ''' Looks up one column by the enum member's name, so the lookup works only if a column was
        ''' added under exactly that name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Fills the cache through ViewFields rather than directly, so this lookup and
                ' ViewFields share one collection instead of building two.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' A single property satisfies both interface members, so the name used to create the view
        ''' and the name used by the data definition cannot drift apart.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

    End Class

    Partial Public Class VendorInvoiceEquipmentServiceDetail
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Holds no state of its own; the column list is built lazily on first use of ViewFields.
        ''' </summary>
        Public Sub New()
        End Sub

#Region "Methods"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags this view with the Vendor,
        ''' VendorInvoice and BillingAccount action classes.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties

            props.ActionClass.Add("Vendor")
            props.ActionClass.Add("VendorInvoice")
            props.ActionClass.Add("BillingAccount")

            Return props
        End Function

        ''' <summary>
        ''' Each Add pairs a source column or expression with an alias taken from the Fields enum,
        ''' and that alias becomes the key that ViewFieldItem indexes by.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New VendorInvoiceEquipmentServiceDetail.ViewSchema
            Dim lst As New DBFieldCollection

            lst.Add(sch.VendorInvoice(Schema.VendorInvoice.Fields.GUID), Fields.GUID.ToString)
            lst.Add(sch.VendorInvoice(Schema.VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
            lst.Add(sch.VendorInvoice(Schema.VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
            lst.Add(sch.Vendor(Schema.Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
            ' The alias differs from the source column here: Equipment_or_Service_Name is exposed
            ' as Equipment_Name, matching the enum member rather than the table column.
            lst.Add(sch.EquipmentServiceMain(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Install_Date), Fields.Install_Date.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Quantity), Fields.Quantity.ToString)
            ' Computed column: the empty first argument and the SQL expression in place of a
            ' column name mean the value comes from an expression over two joined tables, and it
            ' is declared Decimal so callers read it as money.
            lst.Add(New DBField(String.Empty, OneTimeCostExpression(sch), Fields.One_Time_Cost.ToString, GetType(System.Decimal)))
            lst.Add(New DBField(String.Empty, RecurringCostExpression(sch), Fields.Recurring_Cost.ToString, GetType(System.Decimal)))
            lst.Add(sch.EquipmentServiceType(Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.Equipment_Or_Service_Type.ToString)
            lst.Add(sch.EquipmentServiceMain(Schema.EquipmentServiceMain.Fields.Vendor_Equipment_Name), Fields.Vendor_Equipment_Name.ToString)
            lst.Add(sch.EquipmentServiceItem(Schema.EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Location), Fields.Location.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Notes), Fields.Notes.ToString)


            Return lst
        End Function

        ''' <summary>
        ''' Passes table-qualified names (the True argument) so the expression stays unambiguous
        ''' once several joined tables are in scope; the main cost goes first and the adjusted cost
        ''' second into ResolvedCostExpression.
        ''' </summary>
        Private Function OneTimeCostExpression(ByVal sch As VendorInvoiceEquipmentServiceDetail.ViewSchema) As String
            Dim adjustedCost As String = sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True)
            Dim mainCost As String = sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost, True)
            Return EquipmentServiceUtil.ResolvedCostExpression(mainCost, adjustedCost)
        End Function

        ''' <summary>
        ''' Same pattern as the one-time cost, using the recurring cost columns; keep the argument
        ''' order of main cost then adjusted cost the same in both.
        ''' </summary>
        Private Function RecurringCostExpression(ByVal sch As VendorInvoiceEquipmentServiceDetail.ViewSchema) As String
            Dim adjustedCost As String = sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True)
            Dim mainCost As String = sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.Recurring_Cost, True)
            Return EquipmentServiceUtil.ResolvedCostExpression(mainCost, adjustedCost)
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' Builds the view's query text in a fixed order: the select clause from ViewFields for the
        ''' given database type, then FROM, then the joins. DAOSqlJoin writes into the same builder,
        ''' so this order decides the final text.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' 1024 is only the starting capacity; the builder grows if the select list and
                ' joins run longer.
                Dim sb As New StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                sb.Append(FROM)

                Dim sch As New VendorInvoiceEquipmentServiceDetail.ViewSchema
                ' The join helper wraps sb, so each AddInnerJoin below appends straight after
                ' FROM.
                Dim join As New DAOSqlJoin(sb)
                ' Only this first join passes True as its fifth argument; the later ones pass
                ' False, so keep that pattern if the chain is reordered.
                join.AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(Schema.VendorInvoice.Fields.GUID, False), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(Schema.VendorInvoiceImportFile.Fields.VendorInvoiceGUID, False), True, Nothing, False)
                ' Joins Vendor from the invoice to supply Vendor_Name. As an inner join, an
                ' invoice with no matching vendor yields no rows.
                join.AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(Schema.VendorInvoice.Fields.VendorGUID, False), sch.Vendor.TableName, sch.Vendor.Fn(Schema.Vendor.Fields.GUID, False), False, Nothing, False)
                ' Assigned items are tied to their import file through
                ' VendorMediaImportPrjFileGUID, so an import file with no assigned items
                ' contributes no rows.
                join.AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(Schema.VendorInvoiceImportFile.Fields.GUID, False), sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False), False, Nothing, False)
                join.AddInnerJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False), sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(Schema.EquipmentServiceItem.Fields.GUID, False), False, Nothing, False)
                join.AddInnerJoin(sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.GUID, False), False, Nothing, False)
                ' The type join comes last because it needs EquipmentServiceMain to already be in
                ' the chain; a main record with no matching type drops its rows.
                join.AddInnerJoin(sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), sch.EquipmentServiceType.TableName, sch.EquipmentServiceType.Fn(Schema.EquipmentServiceType.Fields.GUID, False), False, Nothing, False)

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the view's column name, optionally qualified. For example, Fn(Fields.Quantity,
        ''' True) gives "VendorInvoiceEquipmentServiceDetail.Quantity", and the literal prefix must
        ''' match the view's name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "VendorInvoiceEquipmentServiceDetail." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list once and then returns the same cached instance on every call, so
        ''' any change a caller makes to it is seen everywhere.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Indexes by the enum member's name; the IsNothing check just routes through ViewFields so
        ''' the cache is filled before indexing.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Member names double as the view's column aliases and lookup keys; renaming one changes
        ''' the exposed column name, and a member with no matching Add in GetFields has no column to
        ''' look up.
        ''' </summary>
        Public Enum Fields
            GUID
            Invoice_Number
            Invoice_Date
            Vendor_Name
            Equipment_Name
            Install_Date
            Delete_Date
            Quantity
            One_Time_Cost
            Recurring_Cost
            Equipment_Or_Service_Type
            Vendor_Equipment_Name
            Serial_Number
            Location
            Notes
        End Enum
    End Class

    Partial Public Class VendorInvoiceEquipmentServiceDetailSingle
        Implements IClsDatabaseView, IClsDataDefinition

        Public Sub New()
        End Sub

#Region "Methods"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties

            props.ActionClass.Add("Vendor")
            props.ActionClass.Add("VendorInvoice")
            props.ActionClass.Add("BillingAccount")

            Return props
        End Function

        ''' <summary>
        ''' Unlike the detail view, this list drops invoice number, date and vendor name. It adds
        ''' the import file GUID, the billed assignment item, foreign currency costs and part number
        ''' and name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sch As New VendorInvoiceEquipmentServiceDetailSingle.ViewSchema
            Dim lst As New DBFieldCollection

            lst.Add(sch.VendorInvoice(Schema.VendorInvoice.Fields.GUID), Fields.GUID.ToString)
            ' The file's GUID column is exposed as VendorInvoiceFileGUID, so it does not clash
            ' with the invoice GUID already using the GUID alias.
            lst.Add(sch.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.GUID), Fields.VendorInvoiceFileGUID.ToString)
            lst.Add(sch.BilledAssignment(BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
            lst.Add(sch.EquipmentServiceMain(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Install_Date), Fields.Install_Date.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Quantity), Fields.Quantity.ToString)
            lst.Add(New DBField(String.Empty, OneTimeCostExpression(sch), Fields.One_Time_Cost.ToString, GetType(System.Decimal)))
            lst.Add(New DBField(String.Empty, RecurringCostExpression(sch), Fields.Recurring_Cost.ToString, GetType(System.Decimal)))
            ' The imported foreign currency costs are passed through as plain columns, unlike the
            ' two computed cost columns above.
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost), Fields.Imported_Foreign_Currency_One_Time_Cost.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost), Fields.Imported_Foreign_Currency_Recurring_Cost.ToString)

            lst.Add(sch.EquipmentServiceType(Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.Equipment_Or_Service_Type.ToString)
            lst.Add(sch.EquipmentServiceMain(Schema.EquipmentServiceMain.Fields.Vendor_Equipment_Name), Fields.Vendor_Equipment_Name.ToString)
            lst.Add(sch.EquipmentServiceItem(Schema.EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Location), Fields.Location.ToString)
            lst.Add(sch.EquipmentServiceAssignedItem(Schema.EquipmentServiceAssignedItem.Fields.Notes), Fields.Notes.ToString)
            lst.Add(sch.EquipmentServiceMain(Schema.EquipmentServiceMain.Fields.Part_Number), Fields.Part_Number.ToString)
            lst.Add(sch.EquipmentServiceMain(Schema.EquipmentServiceMain.Fields.Part_Name), Fields.Part_Name.ToString)
            Return lst
        End Function

        ''' <summary>
        ''' Same computation as the detail view's one-time cost, built against this class's
        ''' ViewSchema.
        ''' </summary>
        Private Function OneTimeCostExpression(ByVal sch As VendorInvoiceEquipmentServiceDetailSingle.ViewSchema) As String
            Dim adjustedCost As String = sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True)
            Dim mainCost As String = sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost, True)
            Return EquipmentServiceUtil.ResolvedCostExpression(mainCost, adjustedCost)
        End Function

        ''' <summary>
        ''' Same computation as the detail view's recurring cost, built against this class's
        ''' ViewSchema.
        ''' </summary>
        Private Function RecurringCostExpression(ByVal sch As VendorInvoiceEquipmentServiceDetailSingle.ViewSchema) As String
            Dim adjustedCost As String = sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True)
            Dim mainCost As String = sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.Recurring_Cost, True)
            Return EquipmentServiceUtil.ResolvedCostExpression(mainCost, adjustedCost)
        End Function
#End Region

#Region "Properties"

        ''' <summary>
        ''' Uses the same join chain as the detail view, minus Vendor, with BilledAssignment added
        ''' at the end; only the first join passes True as its fifth argument.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New StringBuilder(1024)
                sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                sb.Append(FROM)

                Dim sch As New VendorInvoiceEquipmentServiceDetailSingle.ViewSchema
                Dim join As New DAOSqlJoin(sb)
                join.AddInnerJoin(sch.VendorInvoice.TableName, sch.VendorInvoice.Fn(Schema.VendorInvoice.Fields.GUID, False), sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(Schema.VendorInvoiceImportFile.Fields.VendorInvoiceGUID, False), True, Nothing, False)
                join.AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(Schema.VendorInvoiceImportFile.Fields.GUID, False), sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False), False, Nothing, False)
                join.AddInnerJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False), sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(Schema.EquipmentServiceItem.Fields.GUID, False), False, Nothing, False)
                join.AddInnerJoin(sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.GUID, False), False, Nothing, False)
                join.AddInnerJoin(sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), sch.EquipmentServiceType.TableName, sch.EquipmentServiceType.Fn(Schema.EquipmentServiceType.Fields.GUID, False), False, Nothing, False)
                ' Inner join on BilledAssignmentGUID: an assigned item with no matching billed
                ' assignment is left out of this view entirely.
                join.AddInnerJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, False), sch.BilledAssignment.TableName, sch.BilledAssignment.Fn(BilledAssignment.Fields.GUID, False), False, Nothing, False)

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as the detail view. For example, Fn(Fields.Part_Name, True) gives
        ''' "VendorInvoiceEquipmentServiceDetailSingle.Part_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "VendorInvoiceEquipmentServiceDetailSingle." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Lazily built and cached as in the detail view; this class's GetFields decides the column
        ''' set.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Keys come from this class's Fields enum, which has different members from the detail
        ''' view's enum.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Must list every alias added in GetFields. Part_Number and Part_Name exist only in this
        ''' view.
        ''' </summary>
        Public Enum Fields
            GUID
            VendorInvoiceFileGUID
            Item_Number_or_Name
            Equipment_Name
            Install_Date
            Delete_Date
            Quantity
            One_Time_Cost
            Recurring_Cost
            Imported_Foreign_Currency_One_Time_Cost
            Imported_Foreign_Currency_Recurring_Cost
            Equipment_Or_Service_Type
            Vendor_Equipment_Name
            Serial_Number
            Location
            Notes
            Part_Number
            Part_Name
        End Enum
    End Class


    ''' <summary>
    ''' This view must be called VendorInvoiceFileDetail since is is hard-coded into the Actions to get verify and import files to COP (and it is bound to
    ''' a VendorInvoice).  This is a view for Verified Import FILES, and also a view of files that have been imported 
    ''' (i.e. approved for import to the COP) and need scheduling (they have a 'Layer3 QA Approved' status which means
    ''' they are waiting for the VendorInvoice to be billed).
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class VendorInvoiceFileDetail
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Holds no state; columns come from GetFields_Unbilled.
        ''' </summary>
        Public Sub New()
        End Sub

#Region "Methods"

        ''' <summary>
        ''' Uses the same three action classes as the other views in this file.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties

            props.ActionClass.Add("Vendor")
            props.ActionClass.Add("VendorInvoice")
            props.ActionClass.Add("BillingAccount")

            Return props
        End Function

        ''' <summary>
        ''' Only delegates, so GetFields_Unbilled alone decides this view's column set.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Return GetFields_Unbilled()
        End Function

        Private Function GetFields_Unbilled() As DBFieldCollection
            ' This schema exposes its tables as Invoice, File and Template, rather than by table
            ' name as the other views' schemas do.
            Dim sch As New UnbilledSchema
            Dim lst As New DBFieldCollection

            lst.Add(sch.Invoice(Schema.VendorInvoice.Fields.GUID), Fields.GUID.ToString)
            ' The file GUID is aliased VendorInvoiceImportFileGUID, keeping GUID for the invoice.
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.GUID), Fields.VendorInvoiceImportFileGUID.ToString)
            lst.Add(sch.Invoice(Schema.VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
            lst.Add(sch.Invoice(Schema.VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
            ' Billing_Run_Creation_Date is the literal NULL typed as Date, so the column exists
            ' with that name and type but never holds a value in this column set.
            lst.Add(New DBField(String.Empty, "NULL", Fields.Billing_Run_Creation_Date.ToString, GetType(Date)))
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Local_File_Path), Fields.Local_File_Path.ToString)
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)
            lst.Add(sch.Template(Schema.VendorMediaImportTemplate.Fields.Template_Name), Fields.Template_Name.ToString)
            ' The file's Status comes straight from the import file record, with no filtering
            ' here.
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Status), Fields.Status.ToString)
            ' The upload, import and failure counts are read as stored on the file record; nothing
            ' here checks that they add up.
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Record_Upload_Count), Fields.Record_Upload_Count.ToString)
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Record_Import_Count), Fields.Record_Import_Count.ToString)
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Import_Fail_Count), Fields.Import_Fail_Count.ToString)
            ' Both estimated totals are passed through from the file record, the second in foreign
            ' currency.
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Estimated_Total_Cost), Fields.Estimated_Total_Cost.ToString)
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Estimated_Foreign_Currency_Total_Cost), Fields.Estimated_Foreign_Currency_Total_Cost.ToString)
            lst.Add(sch.File(Schema.VendorInvoiceImportFile.Fields.Import_Date), Fields.Import_Date.ToString)

            Return lst
        End Function

#End Region

    End Class

#End Region

End Class
End Namespace
