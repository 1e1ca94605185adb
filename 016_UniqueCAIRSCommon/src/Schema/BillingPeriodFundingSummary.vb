' Defines a database view that totals billed amounts for each combination of billing period run,
' funded program, customer code and allotment pair. GetFields builds the column list, and each
' column carries its role in the aggregation. ViewFields builds that list once per instance and
' caches it, and CreateViewSelectQueryText reads it for both the SELECT and the GROUP BY clause,
' so the two always name the same grouping columns. Fn and ViewFieldItem turn Fields members into
' column names, or into cached DBField entries, by the member's name. GetMetaProperties attaches
' two action class names to the view's metadata.
Imports Unique.Utilities

Namespace Schema

Partial Public Class View

    Public Class BillingPeriodFundingSummary
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Holds one new schema object for each of the four source tables. GetFields and the query
        ''' text each create their own instance, so no table object is shared between calls.
        ''' </summary>
        Private Class QuerySchema
            Public billingPeriodAggregate As New BillingPeriodAggregate
            Public billingPeriodRun As New BillingPeriodRun
            Public billingFundedProgram As New BillingFundedProgram
            Public Assoc As New BillingFundedProgramAccountAssoc
        End Class

        Enum Fields
            BillingPeriodGUID
            Funded_Program
            CustomerCodeGUID
            Customer_Code
            Allotment
            Available_Allotment
            ''' <summary>
            ''' The summed Total_Amount column is aliased with this member's name in GetFields,
            ''' which is how ViewFieldItem(Fields.Charged_Amount) finds it.
            ''' </summary>
            Charged_Amount ''' not a field in any table
        End Enum

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties()
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingReportTemplate")
            Return props
        End Function

        Private Function GetFields() As DBFieldCollection
            Dim schem As New QuerySchema()
            Dim collFields As New DBFieldCollection()
            ' The third argument marks each column's role. The first six columns are grouping
            ' keys, and only Total_Amount is summed.
            collFields.Add(schem.billingPeriodRun(BillingPeriodRun.Fields.BillingPeriodGUID), Fields.BillingPeriodGUID.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schem.billingPeriodAggregate(BillingPeriodAggregate.Fields.Funded_Program), Fields.Funded_Program.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schem.billingPeriodAggregate(BillingPeriodAggregate.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schem.billingPeriodAggregate(BillingPeriodAggregate.Fields.Customer_Code), Fields.Customer_Code.ToString, DBField.SqlAggregateType.Group_By)
            ' Allotment and Available_Allotment are grouped, not summed. Rows that differ only in
            ' these values therefore come out as separate summary rows.
            collFields.Add(schem.Assoc(BillingFundedProgramAccountAssoc.Fields.Allotment), Fields.Allotment.ToString, DBField.SqlAggregateType.Group_By)
            collFields.Add(schem.Assoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fields.Available_Allotment.ToString, DBField.SqlAggregateType.Group_By)
            ' Example: two aggregate rows with Total_Amount 10 and 15 that share all six grouping
            ' values give one view row with Charged_Amount 25.
            collFields.Add(schem.billingPeriodAggregate(BillingPeriodAggregate.Fields.Total_Amount), Fields.Charged_Amount.ToString, DBField.SqlAggregateType.Sum)
            Return collFields
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                '''' ===============================================
                ''' 1) select the fields for the view using the fields specified in the getfields method
                ''' 2) set up the inner & outer joins
                ''' 3) add the sql to group the fields 
                '''' ===============================================
                Dim schem As New QuerySchema()
                ' The aggregate table is inner-joined to the run on BillingRunGUID and left-joined
                ' to the funded program. The association is then inner-joined on the funded
                ' program's GUID. Because that last inner join compares a column of the
                ' outer-joined table, aggregate rows with no funded program are dropped as well.
                Dim str As New Text.StringBuilder(1024)

                '''' 1) select the fields for the view using the fields specified in the getfields method
                str.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False))

                '''' 2) set up the inner & outer joins
                str.Append(String.Format(" FROM {0} INNER JOIN
                         {1} ON {2} = {3} LEFT OUTER JOIN
                         {4} ON {5} = {6} INNER JOIN
                         {7} ON {8} = {9} ", {schem.billingPeriodAggregate.TableName, _
                                              schem.billingPeriodRun.TableName, _
                                              schem.billingPeriodAggregate.Fn(BillingPeriodAggregate.Fields.BillingRunGUID), _
                                              schem.billingPeriodRun.Fn(BillingPeriodRun.Fields.GUID, True), _
                                              schem.billingFundedProgram.TableName, _
                                              schem.billingPeriodAggregate.Fn(BillingPeriodAggregate.Fields.BillingFundedProgramGUID), _
                                              schem.billingFundedProgram.Fn(BillingFundedProgram.Fields.GUID, True), _
                                              schem.Assoc.TableName, _
                                              schem.billingFundedProgram.Fn(BillingFundedProgram.Fields.GUID, True), _
                                              schem.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID)}))

                '''' 3) add the sql to group the fields 
                str.Append(View.CreateGroupByClause(ViewFields, databaseType, Nothing))

                ' The text is the SELECT list, the FROM joins, then GROUP BY, in that order. No
                ' WHERE clause is added, so every row that survives the joins is grouped.
                Return str.ToString
            End Get
        End Property

        Public ReadOnly Property Fn( _
            whichField As Fields, _
            Optional includeViewName As Boolean = False _
            ) As String
            Get
                ' With the prefix, Fields.Allotment gives "BillingPeriodFundingSummary.Allotment".
                ' Without it, the result is just "Allotment".
                If includeViewName Then
                    Return "BillingPeriodFundingSummary." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' GetFields runs only on the first read. Later reads on the same instance return
                ' the same collection object.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' The lookup key is the enum member's name, which matches the alias each column
                ' received in GetFields.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' The name comes from ViewNameShared, so every instance reports the same view
                ' name.
                Return ViewNameShared
            End Get
        End Property

    End Class

End Class
End Namespace
