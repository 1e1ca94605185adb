' Defines two database views whose SQL is built in code. VendorInvoiceCallChargeSummaryAll reads
' its column list from GetFields once per instance. It passes that same list to the shared select
' and group-by builders, and adds inner joins, an outer apply and an unbilled-charge filter
' between them. VendorInvoiceAllChargeSummary writes its whole query as one format string, filling
' 232 placeholders with table and column names from a QuerySchema and stacking call, one-time and
' recurring totals with UNION ALL. Its GetFields list is not read by that query text, so the list
' and the hand-written aliases must be kept in step by hand.
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports System.Data.SqlDbType
Imports System.Text
Imports Unique.Utilities.DBField
Imports Unique.UtilityBase
Imports Unique.Meta.DBSchema
Imports Unique.Meta

Namespace Schema

    Partial Public Class View

        ''' <summary>
        '''  Summary view of VendorInvoiceImportedCharge grouped by the vendor invoice guid
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class VendorInvoiceCallChargeSummaryAll
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' One property serves the name members of both interfaces, so the table-or-view name
            ''' and the view name cannot differ. The value is the constant ViewNameShared, declared
            ''' in the class's other part next to m_DbFields.
            ''' </summary>
            ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' This also serves IClsDataDefinition.DataFields, so both interfaces hand out the one
            ''' cached collection object. Anything a caller adds to or removes from it changes what
            ''' CreateViewSelectQueryText emits on its next read, since that property builds its
            ''' select and group by from ViewFields.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The list is built once per instance and reused on every later call.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Gives typed access to one entry of ViewFields, for callers that need a single
            ''' column's definition rather than the whole list.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' ViewFields fills m_DbFields itself, so this line only forces the first
                    ' build.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The lookup key is the enum member's name, so every Fields member used here
                    ' needs a field of exactly that name in the collection.
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Gives the column reference for queries against this view. For a member X it returns
            ''' "X", or "VendorInvoiceCallChargeSummaryAll.X" when includeViewName is True. The
            ''' prefixed form resolves only where the view appears in the FROM clause under that
            ''' name and not under an alias.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' The prefix is a literal, not ViewName, so a rename of the view must also
                        ' change this string.
                        Return "VendorInvoiceCallChargeSummaryAll." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the summary of imported charges not yet on a billing run. Select, joins,
            ''' outer apply, filter and group by are appended in the order SQL requires.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' 1024 is only the starting capacity. StringBuilder grows as the clauses are
                    ' appended, so a longer query needs no change here.
                    Dim CallSQL As New StringBuilder(1024)
                    ' The select list comes first and fixes the result columns. Reading ViewFields
                    ' here builds the cached field list if no earlier call has done so.
                    CallSQL.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    CallSQL.Append(FROM)
                    ' Table names and column references come from the ViewSchema of
                    ' VendorInvoiceImportedChargeDetailAll. This view therefore reuses that view's
                    ' Charge, File, Invoice and Vendor definitions, and any change to that schema
                    ' changes this SQL too.
                    Dim viewDef As New View.VendorInvoiceImportedChargeDetailAll.ViewSchema
                    ' The join helper is bound to CallSQL, the same builder that takes the select
                    ' list, the outer apply, WHERE and GROUP BY.
                    Dim sqlJoin As New DAOSqlJoin(CallSQL)
                    ' Each join's left table must already be in the FROM clause, giving the chain
                    ' Charge, File, Invoice, Vendor, since an ON condition can only name tables
                    ' introduced before it. These are inner joins, so a charge with no matching
                    ' file, invoice or vendor row is left out.
                    sqlJoin.AddInnerJoin(viewDef.Charge.TableName, viewDef.Charge.Fn(VendorInvoiceImportedCharge.Fields.VendorImportFileGUID, False), viewDef.File.TableName, viewDef.File.Fn(VendorInvoiceImportFile.Fields.GUID, False), True, Nothing, False)
                    sqlJoin.AddInnerJoin(viewDef.File.TableName, viewDef.File.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID, False), viewDef.Invoice.TableName, viewDef.Invoice.Fn(VendorInvoice.Fields.GUID, False), False, Nothing, False)
                    ' This is the last link of the chain. Because all three links are inner joins,
                    ' every row that reaches the grouping has a vendor row.
                    sqlJoin.AddInnerJoin(viewDef.Invoice.TableName, viewDef.Invoice.Fn(VendorInvoice.Fields.VendorGUID, False), viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.GUID, False), False, Nothing, False)
                    ' OuterApplySubQuery is a nested type of VendorInvoiceImportedChargeDetailAll,
                    ' so both views share one definition of the applied subquery. It receives the
                    ' same viewDef, builder and database type as the joins.
                    Dim outerApply As New View.VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery(True)
                    ' The outer apply must come after the joins and before WHERE, since APPLY
                    ' belongs to the FROM clause.
                    outerApply.AddOuterApplyQuery(viewDef, CallSQL, databaseType)
                    ' The filter is applied before GROUP BY, so a charge with a billing run never
                    ' enters any group's sums in the first place.
                    CallSQL.Append(WHERE)
                    ' Only charges whose BillingRunGUID is NULL are summed. Once a charge is given
                    ' a billing run, it leaves this view.
                    CallSQL.Append(ADOMod.SQLExpr(viewDef.Charge.Fn(VendorInvoiceImportedCharge.Fields.BillingRunGUID, True), " IS ", DBNull.Value, GetType(Guid)))
                    ' The GROUP BY is built from the same ViewFields as the select clause. A field
                    ' added in GetFields therefore lands in both, which keeps the grouping valid
                    ' for non-aggregated columns.
                    CallSQL.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))
                    ' The text is rebuilt on every read of this property, and only the field list
                    ' is cached between reads.
                    Return CallSQL.ToString
                End Get
            End Property

        End Class

        Partial Public Class VendorInvoiceAllChargeSummary
            Implements IClsDatabaseView
            Implements IClsDataDefinition
            ''' <summary>
            ''' Builds a new MetaSchemaProperties on each call whose ActionClass list holds three
            ''' names in this order: Vendor, VendorInvoice and BillingAccount.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim thisTable As New MetaSchemaProperties
                thisTable.ActionClass.Add("Vendor")
                thisTable.ActionClass.Add("VendorInvoice")
                thisTable.ActionClass.Add("BillingAccount")
                Return thisTable
            End Function
            ''' <summary>
            ''' These names must match the column aliases written by hand in
            ''' CreateViewSelectQueryText, which never reads this list. Renaming a column in one
            ''' place needs the same change in the other.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' QuerySchema supplies each source column's DBField. Every entry below starts from
                ' that definition and takes the view's column name from the second argument. Only
                ' Billing_Month and the two totals are built by hand.
                Dim ClassDefinition As New QuerySchema
                Dim thisFields As New DBFieldCollection

                ' The SQL selects Vendor's column in all three branches, but Vendor is reached
                ' through left joins from the import file. Vendor_Name is therefore NULL for
                ' charges whose import file, invoice or vendor row is not found.
                thisFields.Add(ClassDefinition.Vendor(Vendor.Fields.Vendor_Name), View.VendorInvoiceAllChargeSummary.Fields.Vendor_Name.ToString)
                ' Unlike the vendor and invoice columns, Account_Number always comes from each
                ' branch's base table, BillingAccount, and never from a left join.
                thisFields.Add(ClassDefinition.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), View.VendorInvoiceAllChargeSummary.Fields.Account_Number.ToString)
                ' The SQL fills this column with VendorInvoice.GUID, aliased to the import file's
                ' VendorInvoiceGUID column name. The two hold the same value when the invoice row
                ' is found through the left join. Otherwise the view shows NULL here, even if the
                ' import file has a VendorInvoiceGUID.
                thisFields.Add(ClassDefinition.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), View.VendorInvoiceAllChargeSummary.Fields.VendorInvoiceGUID.ToString)
                ' Every branch groups on Invoice_Number and also on VendorInvoice.GUID. Two
                ' invoices that share a number therefore still give separate rows.
                thisFields.Add(ClassDefinition.VendorInvoice(VendorInvoice.Fields.Invoice_Number), View.VendorInvoiceAllChargeSummary.Fields.Invoice_Number.ToString)
                thisFields.Add(ClassDefinition.VendorInvoice(VendorInvoice.Fields.Invoice_Date), View.VendorInvoiceAllChargeSummary.Fields.Invoice_Date.ToString)
                ' Bill_From_Date also drives Billing_Month, since each branch selects MONTH of
                ' this column. A billing period starting in month 3 gives Billing_Month 3 even
                ' when its Bill_To_Date falls in month 4. Grouping on Bill_From_Date is what lets
                ' the MONTH expression stand outside the group by.
                thisFields.Add(ClassDefinition.BilledHistory(BilledHistory.Fields.Bill_From_Date), View.VendorInvoiceAllChargeSummary.Fields.Bill_From_Date.ToString)
                ' Bill_To_Date and Fiscal_Year come from BilledHistory, which every branch
                ' inner-joins to BillingAccount on BillingAccountGUID. Only accounts with billed
                ' history rows appear in the view.
                thisFields.Add(ClassDefinition.BilledHistory(BilledHistory.Fields.Bill_To_Date), View.VendorInvoiceAllChargeSummary.Fields.Bill_To_Date.ToString)
                thisFields.Add(ClassDefinition.BilledHistory(BilledHistory.Fields.Fiscal_Year), View.VendorInvoiceAllChargeSummary.Fields.Fiscal_Year.ToString)
                ' Billing_Month has no source table because the query computes it with MONTH(),
                ' whose values 1 to 12 fit a Byte.
                thisFields.Add(New DBField(String.Empty, Fields.Billing_Month.ToString, Fields.Billing_Month.ToString, GetType(Byte)))
                ' The Sum aggregate type is only recorded on the field here. The SQL of this class
                ' does its own summing with ISNULL.
                thisFields.Add(ClassDefinition.CallRecord(CallRecord.Fields.Cost), Fields.US_Call_Record_Cost.ToString, DBField.SqlAggregateType.Sum)
                ' Foreign_Call_Record_Cost sums CallRecord.Foreign_Currency with NULL counted as
                ' 0. The one-time and recurring branches write a literal 0 into this column.
                thisFields.Add(ClassDefinition.CallRecord(CallRecord.Fields.Foreign_Currency), Fields.Foreign_Call_Record_Cost.ToString, DBField.SqlAggregateType.Sum)
                ' In the SQL, US_Recurring_Cost adds the mission-funded recurring value to
                ' Recurring_Charge row by row, each NULL taken as 0. For example, charges of 20
                ' and 30 with mission-funded values 4 and NULL sum to (20+4)+(30+0) = 54.
                thisFields.Add(ClassDefinition.EquipmentServiceBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.US_Recurring_Cost.ToString, DBField.SqlAggregateType.Sum)
                ' The foreign recurring cost is read from the assigned item joined to each billed
                ' recurring row, not from the billed row itself, and has no mission-funded part
                ' added.
                thisFields.Add(ClassDefinition.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost), Fields.Foreign_Recurring_Cost.ToString, DBField.SqlAggregateType.Sum)
                ' As with recurring, US_One_Time_Cost in the SQL is One_Time_Charge plus the
                ' mission-funded one-time value, each NULL taken as 0. Only the one-time branch
                ' fills this column.
                thisFields.Add(ClassDefinition.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.US_One_Time_Cost.ToString, DBField.SqlAggregateType.Sum)
                ' The sum runs over billed one-time rows. An assigned item that two billed rows in
                ' the same group point to has its foreign one-time cost counted twice.
                thisFields.Add(ClassDefinition.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost), Fields.Foreign_One_Time_Cost.ToString, DBField.SqlAggregateType.Sum)
                ' The totals have no source table because each branch computes them. In the call
                ' branch the total is the call cost alone. In the other two branches it is the
                ' charge plus its mission-funded column.
                thisFields.Add(New DBField(String.Empty, Fields.US_Total_Cost.ToString, Fields.US_Total_Cost.ToString, GetType(Decimal)))
                ' In every branch Foreign_Total_Cost equals that branch's own foreign cost column.
                ' In the call branch that is Foreign_Call_Record_Cost, and in the other two it is
                ' the foreign one-time or recurring cost, since no mission-funded part is added on
                ' the foreign side.
                thisFields.Add(New DBField(String.Empty, Fields.Foreign_Total_Cost.ToString, Fields.Foreign_Total_Cost.ToString, GetType(Decimal)))
                ' The collection holds seventeen fields, one for each member of Fields.
                Return thisFields
            End Function

            ''' <summary>
            ''' Each branch starts from BillingAccount, inner-joins BilledHistory, and then
            ''' inner-joins its charge table on BilledHistoryGUID. The one-time and recurring
            ''' branches continue with inner joins through EquipmentServiceAssignedItem,
            ''' EquipmentServiceItem and EquipmentServiceMain, so a charge missing any of those rows
            ''' is dropped. Import file, invoice and vendor come last by left joins, starting from
            ''' VendorMediaImportPrjFileGUID on the call record or assigned item. Charges without an
            ''' import file therefore stay in, with NULL vendor and invoice columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Every table and column name comes from viewDef and fills a numbered
                    ' placeholder from {0} to {231}, strictly by argument position. Adding or
                    ' removing one argument shifts every later index. An index past the end of the
                    ' argument list makes String.Format throw FormatException when this property
                    ' is read. Many names repeat because each branch restates its select, join and
                    ' group by columns.
                    Dim viewDef As New QuerySchema
                    ' UNION ALL matches columns by position and takes their names from the first
                    ' branch, so all three selects must keep the same seventeen columns in the
                    ' same order. In the argument list, each join takes five values in a fixed
                    ' order: joined table, left table, left column, right table, right column.
                    ' This matches its "join {a} on {b}.{c} = {d}.{e}" pattern.
                    Dim CallSQL As New StringBuilder(1024)
                    ' The query is three aggregate SELECTs joined by UNION ALL: call records
                    ' first, then one-time charges, then recurring charges. Each branch fills only
                    ' its own cost columns and writes 0 into the rest. A vendor, invoice and
                    ' billing period with more than one kind of charge therefore comes back as one
                    ' row per branch, not one merged row.
                    CallSQL.Append(String.Format(
                                   "select * 
                        from( 
                        select {0} 
                        , {1}.{2}
                        , {3}.{4} as {5} 
                        , {6}.{7} as {8} 
                        , {9}.{10} as {11} 
                        , {12}.{13} 
                        , {14}.{15} 
                        , {16}.{17} 
                        , MONTH({18}) as Billing_Month
                        , Sum(isNull({19}.{20},0)) as US_Call_Record_Cost 
                        , Sum(isNull({21}.{22},0)) as Foreign_Call_Record_Cost 
                        , 0 as US_Recurring_Cost 
                        , 0 as Foreign_Recurring_Cost 
                        , 0 as US_One_Time_Cost 
                        , 0 as Foreign_One_Time_Cost 
                        , Sum(isNull({23},0)) as US_Total_Cost 
                        , Sum(isNull({24},0)) as Foreign_Total_Cost 
                        from {25} 
                        join {26} on {27}.{28} = {29}.{30} 
                        join {31} on {32}.{33} = {34}.{35} 
                        left join {36} on {37}.{38} = {39}.{40} 
                        left join {41} on {42}.{43} = {44}.{45} 
                        left join {46} on {47}.{48} = {49}.{50} 
                        group by {51}, {52},{53}.{54}, {55}.{56}, 
                            {57}.{58}, 
                            {59}.{60},
                            {61}.{62}, 
                            {63}.{64} 
                        union all 
                        select {65}.{66} 
                        , {67} 
                        , {68}.{69} as {70} 
                        , {71}.{72} as {73} 
                        , {74}.{75} as {76} 
                        , {77}.{78} 
                        , {79}.{80} 
                        , {81}.{82} 
                        , MONTH({83}) as Billing_Month 
                        , 0 as US_Call_Record_Cost 
                        , 0 as Foreign_Call_Record_Cost 
                        , 0 as US_Recurring_Cost 
                        , 0 as Foreign_Recurring_Cost 
                        , sum(isNull({84}.{85},0) 
                        + ISNULL({86}, 0)) as US_One_Time_Cost 
                        , sum(isNull({87}.{88},0)) as Foreign_One_time_Cost 
                        , sum(isNull({89}.{90},0)
                        + ISNULL({91}, 0)) as US_Total_Cost 
                        , sum(isNull({92}.{93},0)) as Foreign_Total_Cost 
                        from {94} 
                        join {95} on {96}.{97} = {98}.{99} 
                        join {100} on {101}.{102} = {103}.{104} 
                        join {105} on {106}.{107} = {108}.{109} 
                        join {110} on {111}.{112} = {113}.{114} 
                        join {115} on {116}.{117} = {118}.{119} 
                        left join {120} on {121}.{122} = {123}.{124} 
                        left join {125} on {126}.{127} = {128}.{129} 
                        left join {130} on {131}.{132} = {133}.{134} 
                        group by {135}.{136},{137},
                            {138}.{139}, 
                            {140}.{141}, 
                            {142}.{143}, 
                            {144}, {145}, {146} 
                        union all 
                        select {147}.{148} 
                        , {149} 
                        , {150}.{151} as {152} 
                        , {153}.{154} as {155} 
                        , {156}.{157} as {158} 
                        , {159}.{160} 
                        , {161}.{162} 
                        , {163}.{164} 
                        , MONTH({165}.{166}) as Billing_Month 
                        , 0 as US_Call_Record_Cost 
                        , 0 as Foreign_Call_Record_Cost 
                        , sum(isNull({167}.{168},0)
                        + ISNULL({169}, 0)) as US_Recurring_Cost 
                        , sum(isNull({170}.{171},0)) as Foreign_Recurring_Cost 
                        , 0 as US_One_Time_Cost 
                        , 0 as Foreign_One_Time_Cost 
                        , sum(isNull({172}.{173},0)
                        +ISNULL({174}, 0)) as US_Total_Cost 
                        , sum(isNull({175}.{176},0)) as Foreign_Total_Cost 
                        from {177} 
                        join {178} on {179}.{180} = {181}.{182} 
                        join {183} on {184}.{185} = {186}.{187} 
                        join {188} on {189}.{190} = {191}.{192} 
                        join {193} on {194}.{195} = {196}.{197} 
                        join {198} on {199}.{200} = {201}.{202} 
                        left join {203} on {204}.{205} = {206}.{207} 
                        left join {208} on {209}.{210} = {211}.{212} 
                        left join {213} on {214}.{215} = {216}.{217} 
                        group by {218}.{219}, 
                            {220},
                            {221}.{222}, 
                            {223}.{224}, 
                            {225}.{226}, 
                            {227}.{228}, 
                            {229}.{230}, 
                            {231} 
                        ) as z",
                                    viewDef.Vendor.Fn(Vendor.Fields.Vendor_Name),
                                    viewDef.BillingAccount.TableName,
                                    viewDef.BillingAccount.Fn(BillingAccount.Fields.Account_Number),
                                    viewDef.VendorInvoice.TableName,
                                    viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID),
                                    viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID),
                                    viewDef.VendorInvoice.TableName,
                                    viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number),
                                    viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number),
                                    viewDef.VendorInvoice.TableName,
                                    viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date),
                                    viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date),
                                    viewDef.BilledHistory.TableName,
                                    viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date),
                                    viewDef.BilledHistory.TableName,
                                    viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date),
                                    viewDef.BilledHistory.TableName,
                                    viewDef.BilledHistory.Fn(BilledHistory.Fields.Fiscal_Year),
                                    viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date),
                                    viewDef.CallRecord.TableName,
                                    viewDef.CallRecord.Fn(CallRecord.Fields.Cost),
                                    viewDef.CallRecord.TableName,
                                    viewDef.CallRecord.Fn(CallRecord.Fields.Foreign_Currency),
                                    viewDef.CallRecord.Fn(CallRecord.Fields.Cost),
                                    viewDef.CallRecord.Fn(CallRecord.Fields.Foreign_Currency),
                                    viewDef.BillingAccount.TableName, viewDef.BilledHistory.TableName, viewDef.BillingAccount.TableName, viewDef.BillingAccount.Fn(BillingAccount.Fields.GUID), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID),
                                    viewDef.CallRecord.TableName, viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.GUID), viewDef.CallRecord.TableName, viewDef.CallRecord.Fn(CallRecord.Fields.BilledHistoryGUID),
                                    viewDef.VendorInvoiceImportFile.TableName, viewDef.CallRecord.TableName, viewDef.CallRecord.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID), viewDef.VendorInvoiceImportFile.TableName, viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoiceImportFile.TableName, viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID),
                                    viewDef.Vendor.TableName, viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.VendorGUID), viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.GUID),
                                    viewDef.Vendor.Fn(Vendor.Fields.Vendor_Name), viewDef.BillingAccount.Fn(BillingAccount.Fields.Account_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date),
                                    viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Fiscal_Year),
                                    viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.Vendor_Name), viewDef.BillingAccount.Fn(BillingAccount.Fields.Account_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID), viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number), viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date), viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date),
                                    viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Fiscal_Year), viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date),
                                    viewDef.EquipmentServiceBilledOneTime.TableName, viewDef.EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), viewDef.BilledAssignmentItemOneTimeDTO.FnMissionFundedOneTimeCharge(True), viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost),
                                    viewDef.EquipmentServiceBilledOneTime.TableName, viewDef.EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), viewDef.BilledAssignmentItemOneTimeDTO.FnMissionFundedOneTimeCharge(True), viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost),
                                    viewDef.BillingAccount.TableName, viewDef.BilledHistory.TableName, viewDef.BillingAccount.TableName, viewDef.BillingAccount.Fn(BillingAccount.Fields.GUID), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID),
                                    viewDef.EquipmentServiceBilledOneTime.TableName, viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.GUID), viewDef.EquipmentServiceBilledOneTime.TableName, viewDef.EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID),
                                    viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceBilledOneTime.TableName, viewDef.EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID), viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID),
                                    viewDef.EquipmentServiceItem.TableName, viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), viewDef.EquipmentServiceItem.TableName, viewDef.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID),
                                    viewDef.EquipmentServiceMain.TableName, viewDef.EquipmentServiceItem.TableName, viewDef.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), viewDef.EquipmentServiceMain.TableName, viewDef.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID),
                                    viewDef.VendorInvoiceImportFile.TableName, viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID), viewDef.VendorInvoiceImportFile.TableName, viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoiceImportFile.TableName, viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID),
                                    viewDef.Vendor.TableName, viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.VendorGUID), viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.GUID),
                                    viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.Vendor_Name), viewDef.BillingAccount.Fn(BillingAccount.Fields.Account_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date), viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date), viewDef.BilledHistory.Fn(BilledHistory.Fields.Fiscal_Year),
                                    viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.Vendor_Name), viewDef.BillingAccount.Fn(BillingAccount.Fields.Account_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID), viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number), viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date), viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date),
                                    viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Fiscal_Year), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date),
                                    viewDef.EquipmentServiceBilledRecurring.TableName, viewDef.EquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), viewDef.BilledAssignmentItemRecurringDTO.FnMissionFundedRecurringCharge(True), viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost),
                                    viewDef.EquipmentServiceBilledRecurring.TableName, viewDef.EquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), viewDef.BilledAssignmentItemRecurringDTO.FnMissionFundedRecurringCharge(True), viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost),
                                    viewDef.BillingAccount.TableName, viewDef.BilledHistory.TableName, viewDef.BillingAccount.TableName, viewDef.BillingAccount.Fn(BillingAccount.Fields.GUID), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID),
                                    viewDef.EquipmentServiceBilledRecurring.TableName, viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.GUID), viewDef.EquipmentServiceBilledRecurring.TableName, viewDef.EquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID),
                                    viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceBilledRecurring.TableName, viewDef.EquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID),
                                    viewDef.EquipmentServiceItem.TableName, viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), viewDef.EquipmentServiceItem.TableName, viewDef.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID),
                                    viewDef.EquipmentServiceMain.TableName, viewDef.EquipmentServiceItem.TableName, viewDef.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), viewDef.EquipmentServiceMain.TableName, viewDef.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID),
                                    viewDef.VendorInvoiceImportFile.TableName, viewDef.EquipmentServiceAssignedItem.TableName, viewDef.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID), viewDef.VendorInvoiceImportFile.TableName, viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoiceImportFile.TableName, viewDef.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID),
                                    viewDef.Vendor.TableName, viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.VendorGUID), viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.GUID),
                                    viewDef.Vendor.TableName, viewDef.Vendor.Fn(Vendor.Fields.Vendor_Name), viewDef.BillingAccount.Fn(BillingAccount.Fields.Account_Number), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.GUID), viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Number),
                                    viewDef.VendorInvoice.TableName, viewDef.VendorInvoice.Fn(VendorInvoice.Fields.Invoice_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), viewDef.BilledHistory.TableName, viewDef.BilledHistory.Fn(BilledHistory.Fields.Bill_From_Date), viewDef.BilledHistory.Fn(BilledHistory.Fields.Fiscal_Year)))
                    ' The text ends with ") as z" because SQL Server rejects a derived table
                    ' without an alias. The outer select * lets callers filter or sort the three
                    ' branches as one row source.
                    Return CallSQL.ToString
                End Get
            End Property

            ''' <summary>
            ''' Gives the column reference for queries against this view. Fields.US_Total_Cost gives
            ''' "US_Total_Cost", or "VendorInvoiceAllChargeSummary.US_Total_Cost" when
            ''' includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        ' The prefix is a literal, so a rename of the view must also change this
                        ' string.
                        Return "VendorInvoiceAllChargeSummary." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' GetFields and Fn use each member's name as a column name. Nine members,
            ''' Billing_Month and the eight cost columns, are also written out literally as aliases
            ''' in every branch of the query text. Renaming one of them therefore needs the same
            ''' edit in all three branches of that string.
            ''' </summary>
            Public Enum Fields
                Billing_Month
                US_Call_Record_Cost
                Foreign_Call_Record_Cost
                US_Recurring_Cost
                Foreign_Recurring_Cost
                US_One_Time_Cost
                Foreign_One_Time_Cost
                ''' <summary>
                ''' Take one account period and invoice with call costs 10 and 5, plus a recurring
                ''' charge of 20 with mission-funded 4. The view returns a call row with
                ''' US_Call_Record_Cost 15 and US_Total_Cost 15. It also returns a separate
                ''' recurring row with US_Recurring_Cost 24 and US_Total_Cost 24, and its other cost
                ''' columns are 0.
                ''' </summary>
                US_Total_Cost
                Foreign_Total_Cost
                VendorInvoiceGUID
                Bill_From_Date
                Vendor_Name
                Account_Number
                Invoice_Number
                Invoice_Date
                Bill_To_Date
                Fiscal_Year
            End Enum
        End Class

    End Class

End Namespace
