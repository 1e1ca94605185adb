' Groups the billing aggregate table by billing run, billing currency and exchange rate, and sums
' the two amount columns within each group. GetFields lists the columns once and ViewFields caches
' that list in m_DbFields. CreateViewSelectQueryText builds both its select clause and its
' group-by clause from that one cached list. Fn and ViewFieldItem find a column by a Fields
' member's name, so each registered alias must match a member's text.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class BillingRunRateSummary
        Implements IClsDatabaseView

        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, naming BillingAccount and
        ''' BillingReportTemplate as the action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim DataDefinition As New Unique.Meta.DBSchema.MetaSchemaProperties
            DataDefinition.ActionClass.Add("BillingAccount")
            DataDefinition.ActionClass.Add("BillingReportTemplate")

            Return DataDefinition

        End Function

        ''' <summary>
        ''' Builds the list from scratch, and ViewFields calls it only once per instance. Each alias
        ''' is the ToString of a Fields member, which is the text ViewFieldItem later looks up.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim Query = New QuerySchema
            Dim Fields As New DBFieldCollection

            ' Group By(s)
            Fields.Add(Query.Aggregate(BillingPeriodAggregate.Fields.BillingRunGUID), View.BillingRunRateSummary.Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
            ' Currency and rate are GroupBy beside the run, so a run billed in two currencies, or
            ' at two rates, yields two rows, each with its own sums.
            Fields.Add(Query.Aggregate(BillingPeriodAggregate.Fields.Billing_Currency), View.BillingRunRateSummary.Fields.Billing_Currency.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
            Fields.Add(Query.Aggregate(BillingPeriodAggregate.Fields.Exchange_Rate), View.BillingRunRateSummary.Fields.Exchange_Rate.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

            ' Column(s)
            Fields.Add(Query.Aggregate(BillingPeriodAggregate.Fields.Total_Amount), View.BillingRunRateSummary.Fields.Total_Amount.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)
            Fields.Add(Query.Aggregate(BillingPeriodAggregate.Fields.Foreign_Currency_Total_Amount), View.BillingRunRateSummary.Fields.Foreign_Currency_Total_Amount.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)

            Return Fields

        End Function

        ''' <summary>
        ''' Appends the select list, FROM, the aggregate table name and the group-by clause in the
        ''' order the SQL text needs.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim Query = New QuerySchema
                Dim StringBuilder As New System.Text.StringBuilder(1024)

                '' create the select columns
                StringBuilder.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                '' from
                StringBuilder.Append(FROM)
                StringBuilder.Append(Query.Aggregate.TableName)

                '' group by
                StringBuilder.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))

                '' Return the total select string
                Return StringBuilder.ToString

            End Get
        End Property

        ''' <summary>
        ''' Holds the GetFields result and stays Nothing until ViewFields or ViewFieldItem is first
        ''' read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

                ' Example: Fn(Fields.Exchange_Rate, True) gives ViewName, DOT and Exchange_Rate
                ' joined, while False gives just Exchange_Rate.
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
                ' Fills the cache through ViewFields, so a lookup made before ViewFields is read
                ' still finds the columns.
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
        ''' Each member except Add names a column that GetFields registers under the same text.
        ''' </summary>
        Public Enum Fields
            Add
            BillingRunGUID
            Billing_Currency
            Exchange_Rate
            Total_Amount
            Foreign_Currency_Total_Amount
        End Enum
    End Class

End Class
End Namespace
