' Defines several SQL views inside the partial View class: a billing run menu list, unbilled and
' billed summaries of rejected vendor calls and charges, and the meta properties of a billing run
' summary menu. Each view follows one pattern. GetFields builds a DBFieldCollection keyed by the
' names of the view's Fields enum, ViewFields builds it once and caches it in m_DbFields, and
' CreateViewSelectQueryText passes that cached collection to CreateSelectClause and, where used,
' CreateGroupByClause around the joins and filters. Fn and the default ViewFieldItem property turn
' Fields members into SQL names and collection lookups. The two unbilled views share an abstract
' base whose subclasses choose the charge schema and the view name, so one query shape serves both
' imported call records and imported charges.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CUtil
Imports Unique.DTO
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.UtilityBase
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Schema.View.BillingAssignment
Imports Unique.DTO.Table
Namespace Schema
Partial Public Class View

#Region "Billing_Run_Menu_list"
    Partial Public Class BillingRunMenuListView
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on each call, whose only action class is
        ''' "BillingAccount". Because the object is new, changes a caller makes to it do not carry
        ''' over to later calls.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProps As New MetaSchemaProperties
            metaProps.ActionClass.Add("BillingAccount")
            Return metaProps
        End Function

        ''' <summary>
        ''' Builds the column list from the billing run, billing period, fiscal year and invoice
        ''' parts of QuerySchema. Each entry pairs a source column with the Fields enum name under
        ''' which it is stored, and ViewFieldItem later looks columns up by that name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim q As New QuerySchema
            Dim retFields = New DBFieldCollection()
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.GUID),
                          Fields.GUID.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Creation_Date),
                         Fields.Creation_Date.ToString)
            ' Billing_Run_Type is not added as a plain run column. The run type column and the
            ' BillingPeriodRun.BillingRunType enum type go through ADOMod.CreateViewFieldFromEnum,
            ' and the resulting expression is wrapped in a DBField with an empty table name and
            ' .NET type String. Readers of the view must therefore treat this column as a String.
            retFields.Add(New DBField(String.Empty,
                                     ADOMod.CreateViewFieldFromEnum(String.Empty, q.BillingRun.Fn(BillingPeriodRun.Fields.Billing_Run_Type),
                                                                        GetType(DTO.Table.BillingPeriodRun.BillingRunType)), Fields.Billing_Run_Type.ToString, GetType(String)))
            retFields.Add(q.BillingPeriod(Schema.BillingPeriod.Fields.Billing_Start_Date),
                           Fields.Billing_Start_Date.ToString)
            retFields.Add(q.BillingPeriod(Schema.BillingPeriod.Fields.Billing_End_Date),
                          Fields.Billing_End_Date.ToString)
            retFields.Add(q.FiscalYear(Schema.BillingFiscalYear.Fields.Fiscal_Year_Name),
                          Fields.Fiscal_Year_Name.ToString)
            retFields.Add(q.Invoice(Schema.BillingPeriodInvoice.Fields.Invoice_Number),
                          Fields.Invoice_Number.ToString)
            retFields.Add(q.Invoice(Schema.BillingPeriodInvoice.Fields.Vendor_Name),
                          Fields.Vendor_Name.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Completion_Date),
                          Fields.Completion_Date.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Commit_Date),
                          Fields.Commit_Date.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Release_Date),
                          Fields.Release_Date.ToString)
            ' The run's Finalize_Date column is stored under the name Available_Date, so code
            ' reading the view must ask for Available_Date to get the finalize date. The enum
            ' member FinalizeDate is a separate name that this list does not add.
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Finalize_Date),
                         Fields.Available_Date.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Effective_Date_For_Exchange_Rate),
                          Fields.Effective_Date_For_Exchange_Rate.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Exchange_Rate_Applied_Date),
                          Fields.Exchange_Rate_Applied_Date.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Bill_To_Default_Account),
                           Fields.Bill_To_Default_Account.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.BillingRunHasErrors),
                          Fields.BillingRunHasErrors.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_1),
                          Fields.Billing_Run_Misc_1.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_2),
                         Fields.Billing_Run_Misc_2.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_3),
                         Fields.Billing_Run_Misc_3.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_4),
                         Fields.Billing_Run_Misc_4.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_5),
                         Fields.Billing_Run_Misc_5.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_6),
                         Fields.Billing_Run_Misc_6.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_7),
                         Fields.Billing_Run_Misc_7.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_8),
                         Fields.Billing_Run_Misc_8.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_9),
                        Fields.Billing_Run_Misc_9.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Billing_Run_Misc_10),
                        Fields.Billing_Run_Misc_10.ToString)
            retFields.Add(q.BillingRun(Schema.BillingPeriodRun.Fields.Global_Report_Process_Date),
                       Fields.Global_Report_Process_Date.ToString)
            ' The run's invoice date and payment due date, which 018 BillingRun shows in local time.
            retFields.Add(q.Invoice(Schema.BillingPeriodInvoice.Fields.Invoice_Date), Fields.InvoiceDate.ToString)
            retFields.Add(q.Invoice(Schema.BillingPeriodInvoice.Fields.Payment_Due_Date), Fields.DueDate.ToString)
            Return retFields

        End Function

        ''' <summary>
        ''' Builds the SELECT text in order: select list from the cached ViewFields, then FROM, then
        ''' joins that DAOSqlJoin writes into the same StringBuilder. The billing run is
        ''' inner-joined to its billing period, so runs with no matching period are dropped. Fiscal
        ''' year and invoice are left outer joins, so a run with no invoice still appears, with
        ''' Invoice_Number, Vendor_Name, InvoiceDate and DueDate as NULL. No WHERE or GROUP BY is
        ''' added, so every joined run row is returned.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim q As New QuerySchema
                Dim sbStatement = New StringBuilder(1024)

                sbStatement.Append(CreateSelectClause(ViewFields, databaseType))
                sbStatement.Append(FROM)
                ' DAOSqlJoin receives the StringBuilder itself, so each join call appends directly
                ' after the FROM keyword. All joins must be added before the text is read at the
                ' end.
                Dim d = New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sbStatement)


                'Billing Run
                d.AddInnerJoin(q.BillingRun.TableName, q.BillingRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID),
                                q.BillingPeriod.TableName, q.BillingPeriod.Fn(Schema.BillingPeriod.Fields.GUID), True)
                ' FiscalYear
                d.AddLeftOuterJoin(q.BillingPeriod.TableName, q.BillingPeriod.Fn(Schema.BillingPeriod.Fields.FiscalYearGUID),
                                    q.FiscalYear.TableName, q.FiscalYear.Fn(Schema.BillingFiscalYear.Fields.GUID))

                'Invoice
                d.AddLeftOuterJoin(q.BillingRun.TableName, q.BillingRun.Fn(BillingPeriodRun.Fields.VendorInvoiceGUID),
                                  q.Invoice.TableName, q.Invoice.Fn(Schema.BillingPeriodInvoice.Fields.GUID))

                Return sbStatement.ToString


            End Get
        End Property


        ''' <summary>
        ''' Returns ViewNameShared, which is reported both as the data definition's TableOrViewName
        ''' and as the view name. Fn below writes the literal "BillingRunMenuListView." prefix and
        ''' does not read this property.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property


        ''' <summary>
        ''' Returns the given field as text for use in SQL.  Adding a flag to also fully qualify the field name.
        ''' Example: FN(Fields.Field_Name, True) --> "ViewName.Field_Name"
        ''' </summary>
        ''' <param name="whichField">Field to return the SQL text for.</param>
        ''' <param name="includeViewName">Fully qualify the field name with the view name.</param>
        ''' <returns>The field as text for use in SQL.</returns>    
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Vendor_Name, True) returns
                ' "BillingRunMenuListView.Vendor_Name", and with the default False it returns
                ' "Vendor_Name". The text comes from the enum member's ToString, so renaming a
                ' member changes the SQL name.
                If includeViewName Then
                    Return "BillingRunMenuListView." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Querying for a collection of the view´s fields as View-DBFields.
        ''' </summary>
        ''' <value>Returns all viewfields.</value>
        ''' <returns>Collection of all View Fields.</returns>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Lazy build: the first read runs GetFields and stores the result in m_DbFields.
                ' Later reads return the same collection, and that includes the reads made by
                ' CreateViewSelectQueryText and ViewFieldItem, so edits to the returned collection
                ' persist.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Querying for a view-field item in the field collection.
        ''' </summary>
        ''' <param name="whichField">Enumeration entry of the field (case sensitive).</param>
        ''' <value>Single View Field (as View-DBField)</value>
        ''' <returns>Field with the Enumeration value passed.</returns>
        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Reading ViewFields fills m_DbFields as a side effect, so this assignment stores
                ' the same instance again. The lookup key is the enum member's name, for example
                ' Fields.Invoice_Number looks up "Invoice_Number", and the doc comment above notes
                ' that the match is case sensitive.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Member names are the strings that GetFields stores fields under, that Fn writes into SQL
        ''' and that ViewFieldItem looks up. A member resolves in ViewFieldItem only if GetFields
        ''' added an entry with its name.
        ''' </summary>
        Public Enum Fields
            GUID
            Creation_Date
            Billing_Run_Type
            Billing_Start_Date
            Billing_End_Date
            Fiscal_Year_Name
            Invoice_Number
            Vendor_Name
            Completion_Date
            Commit_Date
            Release_Date
            Available_Date
            Effective_Date_For_Exchange_Rate
            Exchange_Rate_Applied_Date
            Bill_To_Default_Account
            BillingRunHasErrors
            Billing_Run_Misc_1
            Billing_Run_Misc_2
            Billing_Run_Misc_3
            Billing_Run_Misc_4
            Billing_Run_Misc_5
            Billing_Run_Misc_6
            Billing_Run_Misc_7
            Billing_Run_Misc_8
            Billing_Run_Misc_9
            Billing_Run_Misc_10
            Global_Report_Process_Date
            Billing_Period_Name
            CreationDate
            FinalizeDate
            ReleaseDate
            BillingEndDate
            BillingStartDate
            InvoiceDate
            DueDate
        End Enum
    End Class
#End Region

#Region "Dynamic Enhanced Unbilled Vendor Charge Rejected Calls"
    Partial Public MustInherit Class DynamicEnhancedUnbilledVendorRejectedBase
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Uses the same pattern as the other views, but lists two action classes, "BillingAccount"
        ''' and "VendorInvoice", in a new instance built on each call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProps As New MetaSchemaProperties
            metaProps.ActionClass.Add("BillingAccount")
            metaProps.ActionClass.Add("VendorInvoice")
            Return metaProps
        End Function


        ''' <summary>
        ''' Builds the QuerySchema from the subclass's GetChargeSchema, so q.Charge is either the
        ''' imported call record schema or the imported charge schema, depending on the concrete
        ''' class. Output names come from Fn without the view prefix, so the names are plain, for
        ''' example "Directory_Number".
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim q As New QuerySchema(GetChargeSchema)
            Dim retFields = New DBFieldCollection()
            ' Directory_Number takes the charge's extension column from whichever charge table the
            ' subclass supplies, and it is not aggregated.
            retFields.Add(New DBField(
                         q.Charge.TableOrViewName,
                         q.Charge.FnExtension,
                         Fn(Fields.Directory_Number), GetType(String), Nothing, DBField.SqlAggregateType.None))
            retFields.Add(New DBField(
               q.Invoice.TableOrViewName,
               q.Invoice.FnInvoiceNumber,
               Fn(Fields.Invoice_Number), GetType(String), Nothing, DBField.SqlAggregateType.None))
            retFields.Add(New DBField(
                 q.Invoice.TableOrViewName,
                 q.Invoice.FnInvoiceDate,
                 Fn(Fields.Invoice_Date), GetType(Date), Nothing, DBField.SqlAggregateType.None))

            ' Total_Calls applies SqlAggregateType.Count to the charge GUID column. It counts the
            ' charge rows in each output row of the grouped query, so three rejected charges that
            ' fall in one group give Total_Calls = 3.
            retFields.Add(New DBField(
               q.Charge.TableOrViewName,
               q.Charge.FnGUID,
               Fn(Fields.Total_Calls), GetType(Integer), Nothing, DBField.SqlAggregateType.Count))

            Return retFields
        End Function

        ''' <summary>
        ''' Each subclass returns the charge schema that the base queries. GetFields and
        ''' CreateViewSelectQueryText each call this separately, and the subclasses here return a
        ''' new schema object on each call.
        ''' </summary>
        Protected MustOverride Function GetChargeSchema() As IVendorChargeSchemaBase

        ''' <summary>
        ''' Unlike the other views, this text is assembled through a command builder from
        ''' DAOFactory.CreateGeneralDAOManager and returned with GetSqlForView. Rows flow from
        ''' charge to file to invoice through inner joins, so charges not tied to both a vendor
        ''' invoice file and an invoice are excluded. An outer apply then runs for each remaining
        ''' charge, and the WHERE keeps only charges that have no billing run and no billing account
        ''' from that apply.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim q As New QuerySchema(GetChargeSchema)
                Dim dao = DAOFactory.CreateGeneralDAOManager()
                Dim builder = dao.CreateCommandBuilder
                builder.Append(CreateSelectClause(ViewFields, databaseType))
                builder.Append(FROM)

                'Inner join
                Dim d = New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(builder)

                ' Links the charge's VendorInvoiceFileGUID to the file's GUID. The next join reads
                ' a column of the file table, so the file table must already be in the FROM list,
                ' and the two joins must stay in this order.
                d.AddInnerJoin(q.Charge.TableOrViewName, q.Charge.FnVendorInvoiceFileGUID, q.[File].TableOrViewName, q.[File].FnGUID, True)

                d.AddInnerJoin(q.[File].TableOrViewName, q.[File].FnVendorInvoiceGUID, q.Invoice.TableOrViewName, q.Invoice.FnGUID)

                ' ISNULL is the SQL Server function that returns its first argument unless that
                ' argument is NULL. A charge that has its own date and time uses it, and a charge
                ' with none falls back to its invoice's date. Both columns are written fully
                ' qualified by passing True.
                Dim dateFieldForApply = String.Format(" ISNULL({0}, {1})", q.Charge.FnChargeDateandTime(True), q.Invoice.FnInvoiceDate(True))

                ' The apply is appended after the joins and before WHERE. It receives the
                ' qualified charge extension and the date expression above, and its result column,
                ' FnBillingAccountGUID, is what the WHERE tests.
                q.AccountApply.OuterApplyForRejectedView(builder, q.Charge.FnExtension(True), dateFieldForApply)

                builder.Append(WHERE)

                ' Both conditions must hold: the charge has no billing run GUID, and the apply
                ' gave no billing account GUID. An outer apply that returns no row also leaves
                ' that column NULL. The literal spans two lines, so a line break and tabs end up
                ' inside the SQL, where they act as whitespace.
                builder.Append(String.Format("{0} IS NULL 
						AND {1} IS NULL ", q.Charge.FnBillingRunGUID(True), q.AccountApply.Sch.Result.FnBillingAccountGUID))
                ' GROUP BY is appended after WHERE and is built from the same cached ViewFields as
                ' the select list, so a field added in GetFields changes both clauses together.
                builder.Append(CreateGroupByClause(ViewFields, databaseType))

                Return builder.GetSqlForView


            End Get
        End Property

        ''' <summary>
        ''' Returns the given field as text for use in SQL.  Adding a flag to also fully qualify the field name.
        ''' Example: FN(Fields.Field_Name, True) --> "ViewName.Field_Name"
        ''' </summary>
        ''' <param name="whichField">Field to return the SQL text for.</param>
        ''' <param name="includeViewName">Fully qualify the field name with the view name.</param>
        ''' <returns>The field as text for use in SQL.</returns>    
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Here the prefix comes from the overridable ViewName, so Fn(Fields.Total_Calls,
                ' True) gives the subclass's ViewNameShared followed by ".Total_Calls". Without
                ' True it returns just "Total_Calls", which is how GetFields names its columns.
                If includeViewName Then
                    Return ViewName & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Querying for a collection of the view´s fields as View-DBFields.
        ''' </summary>
        ''' <value>Returns all viewfields.</value>
        ''' <returns>Collection of all View Fields.</returns>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Caches the collection on first read, so GetChargeSchema is called only once for
                ' the fields. Later reads, including those made while building the select and
                ' group-by clauses, return the same collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Querying for a view-field item in the field collection.
        ''' </summary>
        ''' <param name="whichField">Enumeration entry of the field (case sensitive).</param>
        ''' <value>Single View Field (as View-DBField)</value>
        ''' <returns>Field with the Enumeration value passed.</returns>
        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Fills the cache through ViewFields if needed, then looks the field up by the
                ' enum member's name.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Member names are the keys that GetFields, Fn and ViewFieldItem share, so renaming one
        ''' changes both the SQL column name and the lookup key.
        ''' </summary>
        Public Enum Fields
            Directory_Number
            Invoice_Number
            Invoice_Date
            Total_Calls
            CompanyName
            WirelessNumber
        End Enum
        ''' <summary>
        ''' Each subclass supplies its own name, which is reported for both interfaces and which Fn
        ''' uses as the qualified prefix.
        ''' </summary>
        Public MustOverride ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
    End Class

    Partial Public Class DynamicEnhancedUnbilledVendorRejectedCalls
        Inherits DynamicEnhancedUnbilledVendorRejectedBase
        ''' <summary>
        ''' Returns this class's ViewNameShared. The base's Fn reads ViewName, so qualified field
        ''' names for this view use this value.
        ''' </summary>
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Supplies the VendorImportedCallRecord schema, so the base's joins, outer apply and
        ''' filters run over imported call records.
        ''' </summary>
        Protected Overrides Function GetChargeSchema() As IVendorChargeSchemaBase
            Return New DTO.Table.VendorImportedCallRecord.SchemaName
        End Function
    End Class
#End Region
#Region "Dynamic Enhanced Unbilled Vendor Charge Rejected Charges"
    Partial Public Class DynamicEnhancedUnbilledVendorRejectedCallCharges
        Inherits DynamicEnhancedUnbilledVendorRejectedBase
        ''' <summary>
        ''' Returns this class's ViewNameShared, which the base's Fn uses as the qualified prefix
        ''' for this view.
        ''' </summary>
        Public Overrides ReadOnly Property ViewName As String
            Get
                Return ViewNameShared
            End Get
        End Property
        Protected Overrides Function GetChargeSchema() As IVendorChargeSchemaBase
            ' Supplies the VendorInvoiceImportedCharge schema, so the same base query runs over
            ' imported charges instead of call records.
            Return New DTO.Table.VendorInvoiceImportedCharge.SchemaName
        End Function
    End Class
#End Region

#Region "DynamicEnhancedBilled_Vendor_Call_Rejected"
    Partial Public Class DynamicEnhancedBilledVendorCallRejected
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new instance on each call, with the two action classes "BillingAccount" and
        ''' "VendorInvoice".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProps As New MetaSchemaProperties
            metaProps.ActionClass.Add("BillingAccount")
            metaProps.ActionClass.Add("VendorInvoice")
            Return metaProps
        End Function

        ''' <summary>
        ''' Takes columns from the imported calls, fiscal year and billing period parts of
        ''' QuerySchema, and each Add passes an explicit aggregate type. Total_Calls is a COUNT of
        ''' call GUIDs, Total_Cost is a SUM of Cost, and all the other columns are not aggregated.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim q As New QuerySchema
            Dim retFields = New DBFieldCollection()

            retFields.Add(q.Charge(Schema.BillingPeriodImportedCalls.Fields.BillingAccountGUID),
                          Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.None)


            ' The call's Extension column is exposed under the name Item_Number_or_Name. The
            ' charge view below uses the reverse pairing, storing its Item_Number_or_Name column
            ' under the name Directory_Number.
            retFields.Add(q.Charge(Schema.BillingPeriodImportedCalls.Fields.Extension),
               Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.None)

            retFields.Add(q.Fiscal(Schema.BillingFiscalYear.Fields.Fiscal_Year_Name),
                                  Fields.Fiscal_Year_Name.ToString, DBField.SqlAggregateType.None)
            retFields.Add(q.Period(Schema.BillingPeriod.Fields.Billing_Start_Date),
                                 Fields.Billing_Start_Date.ToString, DBField.SqlAggregateType.None)
            retFields.Add(q.Period(Schema.BillingPeriod.Fields.Billing_End_Date),
                          Fields.Billing_End_Date.ToString, DBField.SqlAggregateType.None)
            retFields.Add(New DBField(
                        q.Charge.TableName,
                       q.Charge.Fn(Schema.BillingPeriodImportedCalls.Fields.GUID),
                         Fields.Total_Calls.ToString, GetType(Integer), Nothing, DBField.SqlAggregateType.Count))
            ' Total_Cost sums the Cost column, so calls costing 1.50 and 2.25 in one group give
            ' 3.75. SQL SUM skips NULL costs, and a group whose costs are all NULL yields NULL
            ' rather than zero.
            retFields.Add(q.Charge(Schema.BillingPeriodImportedCalls.Fields.Cost),
                         Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)


            Return retFields
        End Function

        ''' <summary>
        ''' Joins calls to billing run, billing period and fiscal year, all as inner joins, so calls
        ''' whose run, period or fiscal year is missing are excluded. The WHERE passes the call's
        ''' BillingAccountGUID and the fiscal year's DefaultAccountGUID to
        ''' ADOMod.SQLCompareFieldExpr and filters rows by that comparison. The GROUP BY is then
        ''' built from the same cached field list.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim q As New QuerySchema
                Dim sbStatement = New StringBuilder(1024)
                sbStatement.Append(CreateSelectClause(ViewFields, databaseType))
                sbStatement.Append(FROM)
                Dim d = New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sbStatement)

                'Inner join
                d.AddInnerJoin(q.Charge.TableName, q.Charge.Fn(Schema.BillingPeriodImportedCalls.Fields.BillingRunGUID),
                               q.Run.TableName, q.Run.Fn(BillingPeriodRun.Fields.GUID), True)

                d.AddInnerJoin(q.Run.TableName, q.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID),
                               q.Period.TableName, q.Period.Fn(Schema.BillingPeriod.Fields.GUID))


                d.AddInnerJoin(q.Period.TableName, q.Period.Fn(Schema.BillingPeriod.Fields.FiscalYearGUID),
                               q.Fiscal.TableName, q.Fiscal.Fn(Schema.BillingFiscalYear.Fields.GUID))


                ' Every piece is appended in place to sbStatement, so the order of these calls is
                ' the order of the SQL: joins, then WHERE, then GROUP BY.
                sbStatement.Append(WHERE)
                sbStatement.Append(ADOMod.SQLCompareFieldExpr(q.Charge.Fn(Schema.BillingPeriodImportedCalls.Fields.BillingAccountGUID),
                                                            q.Fiscal.Fn(Schema.BillingFiscalYear.Fields.DefaultAccountGUID)))

                sbStatement.Append(CreateGroupByClause(ViewFields, databaseType))


                Return sbStatement.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the given field as text for use in SQL.  Adding a flag to also fully qualify the field name.
        ''' Example: FN(Fields.Field_Name, True) --> "ViewName.Field_Name"
        ''' </summary>
        ''' <param name="whichField">Field to return the SQL text for.</param>
        ''' <param name="includeViewName">Fully qualify the field name with the view name.</param>
        ''' <returns>The field as text for use in SQL.</returns>    
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    ' Example: Fn(Fields.Total_Cost, True) returns
                    ' "DynamicEnhancedBilledVendorCallRejected.Total_Cost". The prefix is a
                    ' literal and does not read ViewName.
                    Return "DynamicEnhancedBilledVendorCallRejected." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Querying for a collection of the view´s fields as View-DBFields.
        ''' </summary>
        ''' <value>Returns all viewfields.</value>
        ''' <returns>Collection of all View Fields.</returns>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the collection on first read and reuses it afterwards, so the select and
                ' group-by clauses see the same fields.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Querying for a view-field item in the field collection.
        ''' </summary>
        ''' <param name="whichField">Enumeration entry of the field (case sensitive).</param>
        ''' <value>Single View Field (as View-DBField)</value>
        ''' <returns>Field with the Enumeration value passed.</returns>
        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' Looks the field up by the enum member's name, for example Fields.Total_Cost
                ' looks up "Total_Cost".
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns ViewNameShared for both interfaces. Fn above does not read this value.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names are the strings under which GetFields stores columns and the keys that
        ''' ViewFieldItem uses.
        ''' </summary>
        Public Enum Fields
            BillingAccountGUID
            Item_Number_or_Name
            Fiscal_Year_Name
            Billing_Start_Date
            Billing_End_Date
            Total_Calls
            Total_Cost
            WirelessNumber
        End Enum
    End Class
#End Region
#Region "DynamicEnhancedBilledVendorCallChargeRejected"
    Partial Public Class DynamicEnhancedBilledVendorCallChargeRejected
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new instance on each call, with the action classes "BillingAccount" and
        ''' "VendorInvoice".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProps As New MetaSchemaProperties
            metaProps.ActionClass.Add("BillingAccount")
            metaProps.ActionClass.Add("VendorInvoice")
            Return metaProps
        End Function

        ''' <summary>
        ''' Mirrors the billed call view, but reads the imported charges table. Its count column is
        ''' named Total_Call_Charges rather than Total_Calls.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim q As New QuerySchema
            Dim retFields = New DBFieldCollection()
            retFields.Add(q.Charge(Schema.BillingPeriodImportedCharges.Fields.BillingAccountGUID),
                          Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.None)
            ' The charge's Item_Number_or_Name column is stored under the name Directory_Number,
            ' so readers must use Directory_Number to get it.
            retFields.Add(q.Charge(Schema.BillingPeriodImportedCharges.Fields.Item_Number_or_Name),
             Fields.Directory_Number.ToString, DBField.SqlAggregateType.None)

            retFields.Add(q.Fiscal(Schema.BillingFiscalYear.Fields.Fiscal_Year_Name),
                                  Fields.Fiscal_Year_Name.ToString, DBField.SqlAggregateType.None)
            retFields.Add(q.Period(Schema.BillingPeriod.Fields.Billing_Start_Date),
                                 Fields.Billing_Start_Date.ToString, DBField.SqlAggregateType.None)
            retFields.Add(q.Period(Schema.BillingPeriod.Fields.Billing_End_Date),
                          Fields.Billing_End_Date.ToString, DBField.SqlAggregateType.None)
            ' Counts charge GUIDs as an Integer, giving the number of charge rows in each output
            ' row.
            retFields.Add(New DBField(
                       q.Charge.TableName,
                       q.Charge.Fn(Schema.BillingPeriodImportedCharges.Fields.GUID),
                         Fields.Total_Call_Charges.ToString, GetType(Integer), Nothing, DBField.SqlAggregateType.Count))
            ' Sums the charge Cost for each output row. As with any SQL SUM, NULL costs are
            ' skipped, and a group with only NULL costs yields NULL.
            retFields.Add(q.Charge(Schema.BillingPeriodImportedCharges.Fields.Cost),
                         Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)


            Return retFields
        End Function

        ''' <summary>
        ''' Builds the same join chain and filter as the billed call view, but starts from imported
        ''' charges. Charges with no run, period or fiscal year are dropped by the inner joins.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim q As New QuerySchema
                Dim sbStatement = New StringBuilder(1024)

                sbStatement.Append(CreateSelectClause(ViewFields, databaseType))
                sbStatement.Append(FROM)
                Dim d = New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sbStatement)

                'Inner join
                d.AddInnerJoin(q.Charge.TableName, q.Charge.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID),
                               q.Run.TableName, q.Run.Fn(BillingPeriodRun.Fields.GUID), True)

                d.AddInnerJoin(q.Run.TableName, q.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID),
                               q.Period.TableName, q.Period.Fn(Schema.BillingPeriod.Fields.GUID))


                ' The fiscal year join must come after the period join, because its ON clause
                ' reads the period's FiscalYearGUID.
                d.AddInnerJoin(q.Period.TableName, q.Period.Fn(Schema.BillingPeriod.Fields.FiscalYearGUID),
                               q.Fiscal.TableName, q.Fiscal.Fn(Schema.BillingFiscalYear.Fields.GUID))

                sbStatement.Append(WHERE)
                ' Filters by comparing the charge's BillingAccountGUID with the fiscal year's
                ' DefaultAccountGUID. This uses the same helper as the billed call view.
                sbStatement.Append(ADOMod.SQLCompareFieldExpr(q.Charge.Fn(BillingPeriodImportedCharges.Fields.BillingAccountGUID),
                                   q.Fiscal.Fn(BillingFiscalYear.Fields.DefaultAccountGUID)))


                sbStatement.Append(CreateGroupByClause(ViewFields, databaseType))


                Return sbStatement.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the given field as text for use in SQL.  Adding a flag to also fully qualify the field name.
        ''' Example: FN(Fields.Field_Name, True) --> "ViewName.Field_Name"
        ''' </summary>
        ''' <param name="whichField">Field to return the SQL text for.</param>
        ''' <param name="includeViewName">Fully qualify the field name with the view name.</param>
        ''' <returns>The field as text for use in SQL.</returns>    
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    ' Example: Fn(Fields.Total_Call_Charges, True) returns
                    ' "DynamicEnhancedBilledVendorCallChargeRejected.Total_Call_Charges". Without
                    ' True it returns just "Total_Call_Charges".
                    Return "DynamicEnhancedBilledVendorCallChargeRejected." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Querying for a collection of the view´s fields as View-DBFields.
        ''' </summary>
        ''' <value>Returns all viewfields.</value>
        ''' <returns>Collection of all View Fields.</returns>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Lazy build and reuse, as in the other views: the select and group-by clauses
                ' both read this one collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Querying for a view-field item in the field collection.
        ''' </summary>
        ''' <param name="whichField">Enumeration entry of the field (case sensitive).</param>
        ''' <value>Single View Field (as View-DBField)</value>
        ''' <returns>Field with the Enumeration value passed.</returns>
        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns ViewNameShared for both interfaces. Fn above writes its own literal prefix
        ''' instead.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names are the keys shared by GetFields, Fn and ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            BillingAccountGUID
            Directory_Number
            Fiscal_Year_Name
            Billing_Start_Date
            Billing_End_Date
            Total_Call_Charges
            Total_Cost
            CellPhoneNumber
        End Enum
    End Class

#End Region
#Region "Billing Run Summary menu list"
    Partial Public Class BillingRunSummaryMenu
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new instance on each call, with the action classes "BillingAccount" and
        ''' "BillingReportTemplate".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProps As New MetaSchemaProperties()
            metaProps.ActionClass.Add("BillingAccount")
            metaProps.ActionClass.Add("BillingReportTemplate")

            Return metaProps
        End Function
    End Class
#End Region


End Class
End Namespace
