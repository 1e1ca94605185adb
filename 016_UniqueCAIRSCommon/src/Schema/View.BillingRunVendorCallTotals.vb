' Totals imported calls into one row per billing run, account number, organization name and
' customer code, with CountAll on the call GUID and summed costs. GetFields defines the columns
' once, and ViewFields keeps them in m_DbFields. CreateViewSelectQueryText builds both its select
' and group-by clauses from that cached list. It also hands the two cost totals to
' CreateSelectClause as additional fields and writes them out by hand as sums rounded to two
' places, which ties their aliases to the hand-written SQL.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class BillingRunVendorCallTotals
        Implements IClsDatabaseView

        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a new MetaSchemaProperties naming BillingAccount and VendorInvoice as action
        ''' classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim DataDefinition As New Unique.Meta.DBSchema.MetaSchemaProperties
            DataDefinition.ActionClass.Add("BillingAccount")
            DataDefinition.ActionClass.Add("VendorInvoice")

            Return DataDefinition

        End Function

        Private Function GetFields() As DBFieldCollection

            Dim Query = New QuerySchema
            Dim Fields As New DBFieldCollection

            ' Group By(s)
            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.BillingRunGUID), View.BillingRunVendorCallTotals.Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

            ' Column(s)

            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.Account_Number), View.BillingRunVendorCallTotals.Fields.Account_Number.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
            ' Like account number, organization name and customer code are registered GroupBy, so
            ' they join the run as grouping keys even though they sit under Column(s).
            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.Organization_Name), View.BillingRunVendorCallTotals.Fields.Organization_Name.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.Customer_Code), View.BillingRunVendorCallTotals.Fields.Customer_Code.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

            ' Only Total_Calls, Total_Cost and Total_Foreign_Currency_Cost carry an aggregate type
            ' other than GroupBy.
            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.GUID), View.BillingRunVendorCallTotals.Fields.Total_Calls.ToString, DBField.SqlAggregateType.CountAll, Nothing, Nothing)
            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.Cost), View.BillingRunVendorCallTotals.Fields.Total_Cost.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)
            Fields.Add(Query.Total(BillingPeriodImportedCalls.Fields.Foreign_Currency_Cost), View.BillingRunVendorCallTotals.Fields.Total_Foreign_Currency_Cost.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)

            Return Fields

        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim Query = New QuerySchema
                Dim StringBuilder As New System.Text.StringBuilder(1024)

                '' create the select columns
                '' Additional Column Calculations

                Dim AdditionalFields As DBFieldCollection
                AdditionalFields = New DBFieldCollection
                ' ViewFieldItem fills the field cache if needed, so these lookups can run before
                ' ViewFields is read. The two fields are passed as the additional fields argument
                ' below.
                AdditionalFields.Add(ViewFieldItem(View.BillingRunVendorCallTotals.Fields.Total_Cost))
                AdditionalFields.Add(ViewFieldItem(View.BillingRunVendorCallTotals.Fields.Total_Foreign_Currency_Cost))


                StringBuilder.Append(CreateSelectClause(ViewFields, databaseType, AdditionalFields, Nothing, False, False, Nothing))
                ' Separates the generated select list from the hand-written rounded sums.
                StringBuilder.Append(",")
                ' Writes ROUND(SUM(Cost), 2) AS Total_Cost and the same for Foreign_Currency_Cost,
                ' since enum values format as their names. For example, call costs of 0.333 and
                ' 0.333 in one group sum to 0.666 and round to 0.67. Renaming either alias member
                ' changes this text and the additional fields together.
                StringBuilder.Append(String.Format("ROUND(SUM({0}), 2) AS {1}, ROUND(SUM({2}), 2) AS {3}",
                                                BillingPeriodImportedCalls.Fields.Cost,
                                                View.BillingRunVendorCallTotals.Fields.Total_Cost.ToString,
                                                BillingPeriodImportedCalls.Fields.Foreign_Currency_Cost,
                                                View.BillingRunVendorCallTotals.Fields.Total_Foreign_Currency_Cost.ToString))

                '' from
                StringBuilder.Append(FROM)
                ' Reads straight from the table named by Query.Total, followed by the group-by
                ' clause built from the cached list.
                StringBuilder.Append(Query.Total.TableName)
                StringBuilder.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))

                '' Return the total select string
                Return StringBuilder.ToString

            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until ViewFields or ViewFieldItem first runs GetFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

                ' Example: Fn(Fields.Total_Calls, True) gives ViewName, DOT and Total_Calls
                ' joined.
                If includeViewName Then
                    Return ViewName & DOT & whichField.ToString
                Else
                    Return whichField.ToString
                End If

            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return Me.ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Lookups go by name, so this order, which differs from GetFields, does not affect them;
        ''' Add has no registered column.
        ''' </summary>
        Public Enum Fields
            Add
            BillingRunGUID
            Total_Calls
            Total_Cost
            Total_Foreign_Currency_Cost
            Account_Number
            Organization_Name
            Customer_Code
        End Enum
    End Class

End Class
End Namespace
