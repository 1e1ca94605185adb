' Defines several database views as nested classes of View. Each view describes its columns as a
' DBFieldCollection and builds the SELECT text that defines it. The aggregate views take source
' columns through QuerySchema and tag each one GroupBy, Count, Sum or Min. CreateSelectClause and
' CreateGroupByClause then turn those tags into the select list and grouping. ViewFields builds
' the collection on first use and keeps it in m_DbFields, which ViewFieldItem and
' CreateViewSelectQueryText then read, so all of them see one collection per instance.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
    Partial Public Class View
        ''' <summary>
        ''' View that aggregates total number of calls and total costs billed 
        '''  on a specific BillingCallForVendorNumberCharge records for a specific BillingPeriodRun
        ''' </summary>
        <MetaView(ObjectClass.BillingAccount, ObjectClass.VendorInvoice)>
        Partial Public Class BillingRunVendorCallNumberChargeTotalsAggregate
            Inherits BillingRunVendorCallNumberChargeTotals
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            ''' <summary>
            ''' Lazily built: the first call fills m_DbFields from this class's GetFields, and every
            ''' later call returns that same collection instance, so any change a caller makes to it
            ''' persists for the life of this object. Because it implements both DataFields and
            ''' ViewFields, both interfaces read the one cached collection.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Looks a column up by the enum member's name, which is the alias given to it when the
            ''' collection was built. An enum member and its alias must therefore stay spelled
            ''' alike. When nothing is cached yet, it goes through ViewFields so the collection is
            ''' built first.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Both interface names resolve to the shared name, so an instance and the type report
            ''' the same view name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Returns a new instance of the view this aggregate selects from, as the one entry in
            ''' the list.
            ''' </summary>
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim returnVal As New List(Of IClsDatabaseView)
                returnVal.Add(New BillingRunVendorCallNumberChargeTotals())
                Return returnVal
            End Function
        End Class
        ''' <summary>
        ''' Collapses the rows of BillingRunVendorCallTotals to one row per BillingRunGUID, carrying
        ''' a count of calls and sums of the two cost columns. It inherits the source view's class
        ''' but defines its own Fields enum, which shadows the inherited one inside this class.
        ''' </summary>
        <MetaView(ObjectClass.BillingAccount, ObjectClass.VendorInvoice)>
        Public Class BillingRunVendorCallTotalsAggregate
            Inherits BillingRunVendorCallTotals
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            ''' <summary>
            ''' The two ActionClass names match the two object classes given in the MetaView
            ''' attribute on this class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
                returnVal.ActionClass.Add("BillingAccount")
                returnVal.ActionClass.Add("VendorInvoice")
                Return returnVal
            End Function
#Region "Shared methods"
            ''' <summary>
            ''' Each source column is read from query.Total using the source view's enum. It is then
            ''' added again under this view's own enum name together with an aggregate tag, which
            ''' decides whether it lands in GROUP BY or inside an aggregate function. BillingRunGUID
            ''' is the only GroupBy column, so every source row of one billing run folds into a
            ''' single output row.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim returnVal As New DBFieldCollection()
                returnVal.Add(query.Total.ViewFieldItem(BillingRunVendorCallTotals.Fields.BillingRunGUID), Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy)
                ' Total_Calls is tagged Count, while the cost columns are tagged Sum. Take three
                ' source rows for one run whose Total_Calls are 5, 2 and 4. A count over them
                ' gives 3 (the non-null values), whereas summing would give 11.
                returnVal.Add(query.Total.ViewFieldItem(BillingRunVendorCallTotals.Fields.Total_Calls), Fields.Total_Calls.ToString, DBField.SqlAggregateType.Count)
                returnVal.Add(query.Total.ViewFieldItem(BillingRunVendorCallTotals.Fields.Total_Cost), Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)
                returnVal.Add(query.Total.ViewFieldItem(BillingRunVendorCallTotals.Fields.Total_Foreign_Currency_Cost), Fields.Total_Foreign_Currency_Cost.ToString, DBField.SqlAggregateType.Sum)
                Return returnVal
            End Function

#End Region
            ''' <summary>
            ''' Builds SELECT, then FROM the source view, then GROUP BY, all from the same
            ''' ViewFields collection. The aggregate tags set in GetFields therefore drive both the
            ''' select expressions and the grouping. No WHERE is added, so every billing run in the
            ''' source view appears.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim query As New QuerySchema
                    Dim sql As New System.Text.StringBuilder(1024)
                    ' SELECT
                    sql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    ' [CAIRS-940] aggregate views causing summation error
                    sql.Append(FROM)
                    ' The FROM target is the source view's name, taken from the QuerySchema
                    ' instance rather than written as a literal.
                    sql.Append(query.Total.ViewName)
                    sql.Append(CreateGroupByClause(Me.ViewFields, databaseType))

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName the column name is prefixed by a fixed literal, for example
            ''' "BillingRunVendorCallTotalsAggregate.Total_Cost". Renaming the class would not
            ''' change that prefix.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ("BillingRunVendorCallTotalsAggregate." & whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public Overloads ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            Public Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' The only entry is the source view named in the FROM clause of
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim returnVal As New List(Of IClsDatabaseView)
                returnVal.Add(New BillingRunVendorCallTotals())
                Return returnVal
            End Function
            ''' <summary>
            ''' The member names double as the column aliases used in GetFields and the lookup keys
            ''' used by ViewFieldItem and Fn.
            ''' </summary>
            Public Enum Fields
                BillingRunGUID
                Total_Calls
                Total_Cost
                Total_Foreign_Currency_Cost
            End Enum
        End Class


        ''' <summary>
        ''' Gives vendor invoces for each of the cost transfers
        ''' Specifically for each BillingPeriodInvoice record that was used to apply costs transfers
        ''' in each BillingPeriodRun this view gives a corresponding vendor invoice based on the ImportedCallNumber VendorInoiceGUID
        ''' since imported costs tranfers were broken up by Vednor invocie
        ''' </summary>
        Public Class BillingRunCostTransferInvoices
            Inherits BillingPeriodInvoice
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' The one column this view adds on top of the BillingPeriodInvoice columns. It is
            ''' reached through FnAdditional and the default property rather than Fn and
            ''' ViewFieldItem.
            ''' </summary>
            Public Enum AdditionalFields
                BillingPeriodRunGUID
            End Enum


            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
                returnVal.ActionClass.Add("BillingAccount")
                returnVal.ActionClass.Add("VendorInvoice")
                Return returnVal
            End Function
            ''' <summary>
            ''' Never qualifies the name with the view name, unlike Fn.
            ''' </summary>
            Public Overloads ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' As the default property, it lets a caller write
            ''' view(AdditionalFields.BillingPeriodRunGUID). It uses the same lazy fill of
            ''' m_DbFields as ViewFieldItem.
            ''' </summary>
            Default Public Overloads ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Starts from the DBFields collection of query.BillingPeriodInvoice and appends the
            ''' run GUID under the alias BillingPeriodRunGUID. The result is every invoice column
            ''' plus one run key. No aggregate type is passed, so nothing here is grouped.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim returnVal As DBFieldCollection = query.BillingPeriodInvoice.DBFields

                returnVal.Add(query.BillingPeriodRun(BillingPeriodRun.Fields.GUID), AdditionalFields.BillingPeriodRunGUID.ToString)
                Return returnVal
            End Function
            ''' <summary>
            ''' The FROM clause starts at BillingPeriodRun. It left-joins both imported tables on
            ''' the run GUID, then left-joins BillingPeriodInvoice where the invoice GUID equals the
            ''' vendor invoice GUID of either imported table. Since both imported tables hang off
            ''' the same run, their matches multiply. A run with 2 charge rows and 3 call rows
            ''' yields 6 combined rows before the invoice join. Because every join is LEFT, a run
            ''' with no imported rows still yields one row, with null invoice columns.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim query As New QuerySchema
                    Dim sql As New System.Text.StringBuilder(1024)
                    ' SELECT
                    sql.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, True))

                    sql.Append(FROM)
                    ' The placeholders come in order: table {0}; then for each join its table
                    ' followed by the two columns compared. The final join has a second pair, {10}
                    ' and {11}, joined by OR. All column names are passed with includeViewName
                    ' True, so they are qualified by their table names.
                    sql.Append(String.Format(" {0} LEFT JOIN
                        {1} ON {2} = {3} LEFT JOIN
                        {4} ON {5} = {6} LEFT JOIN
                        {7} ON {8} = {9} OR 
                        {10} = {11}", {
                        query.BillingPeriodRun.TableName,
                        query.ImportedCallNumber.TableName, query.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID, True), query.ImportedCallNumber.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID, True),
                        query.ImportedCalls.TableName, query.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID, True), query.ImportedCalls.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID, True),
                        query.BillingPeriodInvoice.TableName, query.ImportedCallNumber.Fn(BillingPeriodImportedCharges.Fields.VendorInvoiceGUID, True), query.BillingPeriodInvoice.Fn(BillingPeriodInvoice.Fields.GUID, True),
                            query.ImportedCalls.Fn(BillingPeriodImportedCalls.Fields.VendorInvoiceGUID, True), query.BillingPeriodInvoice.Fn(BillingPeriodInvoice.Fields.GUID, True)
                        }))

                    Return sql.ToString
                End Get
            End Property
            ''' <summary>
            ''' Accepts the BillingPeriodInvoice enum, so only the inherited invoice columns can be
            ''' named here. The added run column goes through FnAdditional.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillingPeriodInvoice.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ("BillingRunCostTransferInvoices." & whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public Overloads ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' The lookup key is the invoice enum's member name, which matches the names already in
            ''' the collection copied from query.BillingPeriodInvoice.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFieldItem(whichField As BillingPeriodInvoice.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Both interface names resolve to the shared name.
            ''' </summary>
            Public Overloads ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Summarises BillingPeriodFV50 per pair of billing run and funded program. Only groups
        ''' whose pending account charges sum to a non-zero amount at two decimals are kept.
        ''' </summary>
        <MetaView(ObjectClass.BillingAccount)>
        Public Class BillingPeriodFV50ByFunded
            Inherits BillingPeriodReportBase
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
                returnVal.ActionClass.Add("BillingAccount")
                Return returnVal
            End Function
#Region "Shared methods"
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim returnVal As New DBFieldCollection()

                ' Rows are grouped per billing run and funded program. Every other column except
                ' the two pending account charges is taken with Min; the charges are summed.
                returnVal.Add(query.BillingPeriodFV50(Fields.BillingRunGUID), Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy)
                ' Min over a text column returns the smallest value in the group. When a group
                ' holds more than one account number, only one of them is shown.
                returnVal.Add(query.BillingPeriodFV50(Fields.Account_Number), Fields.Account_Number.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Pending_Account_Charges), Fields.Pending_Account_Charges.ToString, DBField.SqlAggregateType.Sum)
                returnVal.Add(query.BillingPeriodFV50(Fields.Pending_Account_Foreign_Currency_Charges), Fields.Pending_Account_Foreign_Currency_Charges.ToString, DBField.SqlAggregateType.Sum)
                returnVal.Add(query.BillingPeriodFV50(Fields.Funds_Center), Fields.Funds_Center.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Fund), Fields.Fund.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Functional_Area), Fields.Functional_Area.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Funded_Program), Fields.Funded_Program.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Available_Allotment), Fields.Available_Allotment.ToString, DBField.SqlAggregateType.Min)
                ' Tagged Min, and written again with MIN in CreateViewSelectQueryText, so the
                ' aggregate stays the same wherever this field is rendered.
                returnVal.Add(query.BillingPeriodFV50(Fields.Pending_Funded_Program_Charges), Fields.Pending_Funded_Program_Charges.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Remaining_Balance), Fields.Remaining_Balance.ToString, DBField.SqlAggregateType.Min)
                ' FundedProgramGUID is the second GroupBy key after BillingRunGUID. Each output
                ' row is therefore one run and one funded program.
                returnVal.Add(query.BillingPeriodFV50(Fields.FundedProgramGUID), Fields.FundedProgramGUID.ToString, DBField.SqlAggregateType.GroupBy)
                ' BillingAccountGUID is taken with Min rather than grouped, so a group that spans
                ' several accounts reports just one of their GUIDs.
                returnVal.Add(query.BillingPeriodFV50(Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Exchange_Rate_Type), Fields.Exchange_Rate_Type.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFV50(Fields.Billing_Currency), Fields.Billing_Currency.ToString, DBField.SqlAggregateType.Min)

                Return returnVal
            End Function

#End Region
            ''' <summary>
            ''' The five numeric columns are collected into customizedFields and passed to
            ''' CreateSelectClause. They are then written out by hand below, under the same aliases,
            ''' wrapped in CONVERT(NUMERIC(30,2), ...). Their values are thus rounded to two
            ''' decimals in the view.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim query As New QuerySchema
                    Dim sql As New System.Text.StringBuilder(1024)
                    Dim customizedFields As New DBFieldCollection()

                    ' ViewFieldItem fills m_DbFields on first use, so these lookups also build the
                    ' cached collection that CreateSelectClause and CreateGroupByClause read
                    ' afterwards.
                    customizedFields.Add(Me.ViewFieldItem(Fields.Pending_Account_Charges))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Pending_Account_Foreign_Currency_Charges))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Available_Allotment))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Pending_Funded_Program_Charges))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Remaining_Balance))
                    ' SELECT
                    sql.Append(CreateSelectClause(Me.ViewFields, databaseType, customizedFields))
                    ' Each hand-written column is joined to the generated select list with a
                    ' leading comma.
                    sql.Append(",")
                    ' An enum inside String.Format renders as its member name. {0} therefore
                    ' becomes the bare column name Pending_Account_Charges, read unqualified from
                    ' the FROM table.
                    sql.Append(String.Format("CONVERT(NUMERIC(30,2),SUM({0})) AS {1}", Fields.Pending_Account_Charges, Fields.Pending_Account_Charges.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),SUM({0})) AS {1}", Fields.Pending_Account_Foreign_Currency_Charges, Fields.Pending_Account_Foreign_Currency_Charges.ToString))
                    sql.Append(",")
                    ' These three funded-program values are taken with MIN, not SUM, unlike the two
                    ' charge totals above them.
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),MIN({0})) AS {1}", Fields.Available_Allotment, Fields.Available_Allotment.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),MIN({0})) AS {1}", Fields.Pending_Funded_Program_Charges, Fields.Pending_Funded_Program_Charges.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),MIN({0})) AS {1}", Fields.Remaining_Balance, Fields.Remaining_Balance.ToString))
                    ' Uses a literal FROM with the table name taken from QuerySchema, instead of
                    ' the FROM constant the other views append.
                    sql.Append(" FROM  " & query.BillingPeriodFV50.TableName)
                    ' Grouping is built from the same collection, so the two GroupBy-tagged keys
                    ' set in GetFields decide which rows fold together.
                    sql.Append(CreateGroupByClause(Me.ViewFields, databaseType))
                    ' The filter compares the rounded sum, not the raw one. Charges of 0.004 and
                    ' -0.001 sum to 0.003, which converts to 0.00, so that group is dropped.
                    ' Charges of 0.005 and 0.000 round to 0.01 and are kept.
                    sql.Append(String.Format(" HAVING CONVERT(NUMERIC(30,2),SUM({0})) != 0 ", Fields.Pending_Account_Charges))
                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' The qualified form uses a fixed literal prefix that matches this class's name.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As BillingPeriodReportBase.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ("BillingPeriodFV50ByFunded." & whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same lazy cache as the other views. Here it is filled from the FV50 column list
            ''' built in GetFields.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            Public Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            Public Overloads ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Same grouping, rounding and non-zero filter as the FV50 summary. The source is
        ''' BillingPeriodFB60, and the vendor name is added as an extra column.
        ''' </summary>
        <MetaView(ObjectClass.BillingAccount)>
        Public Class BillingPeriodFB60ByFunded
            Inherits BillingPeriodReportBase
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
                returnVal.ActionClass.Add("BillingAccount")
                Return returnVal
            End Function
#Region "Shared methods"
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim returnVal As New DBFieldCollection()

                returnVal.Add(query.BillingPeriodFB60(Fields.BillingRunGUID), Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy)
                ' Vendor_Name is taken with Min, so a group that holds several vendors shows only
                ' one of them.
                returnVal.Add(query.BillingPeriodFB60(Fields.Vendor_Name), Fields.Vendor_Name.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Account_Number), Fields.Account_Number.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Pending_Account_Charges), Fields.Pending_Account_Charges.ToString, DBField.SqlAggregateType.Sum)
                returnVal.Add(query.BillingPeriodFB60(Fields.Pending_Account_Foreign_Currency_Charges), Fields.Pending_Account_Foreign_Currency_Charges.ToString, DBField.SqlAggregateType.Sum)
                returnVal.Add(query.BillingPeriodFB60(Fields.Funds_Center), Fields.Funds_Center.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Fund), Fields.Fund.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Functional_Area), Fields.Functional_Area.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Funded_Program), Fields.Funded_Program.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Available_Allotment), Fields.Available_Allotment.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Pending_Funded_Program_Charges), Fields.Pending_Funded_Program_Charges.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Remaining_Balance), Fields.Remaining_Balance.ToString, DBField.SqlAggregateType.Min)
                ' FundedProgramGUID is again the second GroupBy key, giving one row per run and
                ' funded program.
                returnVal.Add(query.BillingPeriodFB60(Fields.FundedProgramGUID), Fields.FundedProgramGUID.ToString, DBField.SqlAggregateType.GroupBy)
                returnVal.Add(query.BillingPeriodFB60(Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Exchange_Rate_Type), Fields.Exchange_Rate_Type.ToString, DBField.SqlAggregateType.Min)
                returnVal.Add(query.BillingPeriodFB60(Fields.Billing_Currency), Fields.Billing_Currency.ToString, DBField.SqlAggregateType.Min)

                Return returnVal
            End Function

#End Region
            ''' <summary>
            ''' The five numeric columns are removed from the generated list through
            ''' customizedFields and written below as rounded SUM or MIN expressions under their own
            ''' aliases. The order and aliases must stay in step with GetFields.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim query As New QuerySchema
                    Dim sql As New System.Text.StringBuilder(1024)
                    Dim customizedFields As New DBFieldCollection()

                    customizedFields.Add(Me.ViewFieldItem(Fields.Pending_Account_Charges))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Pending_Account_Foreign_Currency_Charges))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Available_Allotment))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Pending_Funded_Program_Charges))
                    customizedFields.Add(Me.ViewFieldItem(Fields.Remaining_Balance))
                    ' SELECT
                    sql.Append(CreateSelectClause(Me.ViewFields, databaseType, customizedFields))
                    sql.Append(",")
                    sql.Append(String.Format("CONVERT(NUMERIC(30,2),SUM({0})) AS {1}", Fields.Pending_Account_Charges, Fields.Pending_Account_Charges.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),SUM({0})) AS {1}", Fields.Pending_Account_Foreign_Currency_Charges, Fields.Pending_Account_Foreign_Currency_Charges.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),MIN({0})) AS {1}", Fields.Available_Allotment, Fields.Available_Allotment.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),MIN({0})) AS {1}", Fields.Pending_Funded_Program_Charges, Fields.Pending_Funded_Program_Charges.ToString))
                    sql.Append(",")
                    sql.Append(String.Format(" CONVERT(NUMERIC(30,2),MIN({0})) AS {1}", Fields.Remaining_Balance, Fields.Remaining_Balance.ToString))
                    ' The table comes from query.BillingPeriodFB60, the same source GetFields
                    ' reads its columns from.
                    sql.Append(" FROM  " & query.BillingPeriodFB60.TableName)
                    sql.Append(CreateGroupByClause(Me.ViewFields, databaseType))
                    ' Only groups whose rounded sum of pending account charges is non-zero are
                    ' kept.
                    sql.Append(String.Format(" HAVING CONVERT(NUMERIC(30,2),SUM({0})) != 0 ", Fields.Pending_Account_Charges))
                    Return sql.ToString
                End Get
            End Property

            Public Overloads ReadOnly Property Fn(ByVal whichField As BillingPeriodReportBase.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return ("BillingPeriodFB60ByFunded." & whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public Overloads ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            Public Overloads ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            Public Overloads ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
        ''' <summary>
        ''' Pairs each billing period email row with the customer code it refers to, exposing the
        ''' period GUID, the customer code and the log message. It inherits no base class and
        ''' applies no aggregates.
        ''' </summary>
        <MetaView(ObjectClass.BillingAccount, ObjectClass.BillingCustomerCode)>
        Public Class BillingPeriodCustomerCodeEmailStatus
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' The ActionClass names match the two object classes in the MetaView attribute.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
                returnVal.ActionClass.Add("BillingAccount")
                returnVal.ActionClass.Add("BillingCustomerCode")
                Return returnVal
            End Function
#Region "Shared methods"

            ''' <summary>
            ''' No aggregate type is passed for any column, so the view selects plain columns with
            ''' one output row per joined row.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim query As New QuerySchema
                Dim returnval As New DBFieldCollection
                returnval.Add(query.BillingPeriodEmail(BillingPeriodEmail.Fields.BillingPeriodGUID), Fields.BillingPeriodGUID.ToString)
                returnval.Add(query.BillingCustomerCode(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString)
                returnval.Add(query.BillingPeriodEmail(BillingPeriodEmail.Fields.Log_Message), Fields.Log_Message.ToString)
                Return returnval
            End Function

#End Region

            ''' <summary>
            ''' The FROM clause starts at BillingPeriodEmail and left outer joins
            ''' BillingCustomerCode, matching CustomerCodeGUID to GUID. An email row whose customer
            ''' code is null or unmatched is kept, with a null Customer_Code.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim query As New QuerySchema
                    Dim sql As New System.Text.StringBuilder(1024)
                    ' SELECT
                    sql.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    sql.Append(FROM)
                    ' The join helper is given the same StringBuilder, so the join text it adds
                    ' ends up in the string returned below.
                    Dim joins As New Global.Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sql)
                    ' The column names are passed without includeViewName, so the ON condition
                    ' compares the unqualified names CustomerCodeGUID and GUID.
                    joins.AddLeftOuterJoin(query.BillingPeriodEmail.TableName, query.BillingPeriodEmail.Fn(BillingPeriodEmail.Fields.CustomerCodeGUID), query.BillingCustomerCode.TableName, query.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID))
                    ' No WHERE or GROUP BY follows the join, so every email row in the table
                    ' appears in the view.
                    Return sql.ToString
                End Get
            End Property

        End Class
    End Class
End Namespace
