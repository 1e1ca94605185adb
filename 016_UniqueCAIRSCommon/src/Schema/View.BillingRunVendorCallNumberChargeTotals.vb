' Totals imported charges into one row per billing run, account number, organization name and
' customer code, with CountAll on the charge GUID and two cost sums. GetFields marks the four key
' columns GroupBy and the cost columns DecimalSum, and ViewFields caches that list in m_DbFields.
' CreateViewSelectQueryText builds its select and group-by clauses from the cached list. It also
' passes the two cost fields as additional fields and writes their rounded sums by hand.
' BillingRunVendorCallNumberChargeTotalsAggregate reads this view's fields by these aliases.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class BillingRunVendorCallNumberChargeTotals
        Implements IClsDatabaseView

        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on each call, naming BillingAccount and VendorInvoice
        ''' as this view's action classes.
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
            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.BillingRunGUID), View.BillingRunVendorCallNumberChargeTotals.Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

            ' Column(s)

            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.Account_Number), View.BillingRunVendorCallNumberChargeTotals.Fields.Account_Number.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
            ' Organization name here, and customer code below, are GroupBy like the run and
            ' account number even though they sit under the Column(s) heading. Each distinct
            ' combination of the four therefore gives its own row.
            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.Organization_Name), View.BillingRunVendorCallNumberChargeTotals.Fields.Organization_Name.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.Customer_Code), View.BillingRunVendorCallNumberChargeTotals.Fields.Customer_Code.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

            ' Total_Calls is built from the charge GUID with CountAll; the GUID is not exposed
            ' under its own name.
            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.GUID), View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Calls.ToString, DBField.SqlAggregateType.CountAll, Nothing, Nothing)
            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.Cost), View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Cost.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)
            Fields.Add(Query.Total(BillingPeriodImportedCharges.Fields.Foreign_Currency_Cost), View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Foreign_Currency_Cost.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)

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
                ' The two cost fields go to CreateSelectClause as additional fields. Their aliases
                ' are the same ones the hand-written ROUND expressions below produce, so the names
                ' here and there must stay in step.
                AdditionalFields.Add(ViewFieldItem(View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Cost))
                AdditionalFields.Add(ViewFieldItem(View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Foreign_Currency_Cost))


                StringBuilder.Append(CreateSelectClause(ViewFields, databaseType, AdditionalFields, Nothing, False, False, Nothing))
                ' The comma joins the rounded sums onto the end of the generated select list.
                StringBuilder.Append(",")
                ' Enum values format as their member names, so this writes ROUND(SUM(Cost), 2) AS
                ' Total_Cost plus the matching Foreign_Currency_Cost term. For example, charges of
                ' 3.456 and 1.2 in one group give 4.66. The bare column names resolve against the
                ' single charges table in FROM.
                StringBuilder.Append(String.Format("ROUND(SUM({0}), 2) AS {1}, ROUND(SUM({2}), 2) AS {3}",
                                                BillingPeriodImportedCharges.Fields.Cost,
                                                View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Cost.ToString,
                                                BillingPeriodImportedCharges.Fields.Foreign_Currency_Cost,
                                                View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Foreign_Currency_Cost.ToString))

                '' from
                StringBuilder.Append(FROM)
                StringBuilder.Append(Query.Total.TableName)
                ' The group-by clause comes from the same cached list and follows the table name.
                StringBuilder.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))

                '' Return the total select string
                Return StringBuilder.ToString

            End Get
        End Property

        ''' <summary>
        ''' Holds the GetFields result, filled on the first read of ViewFields or ViewFieldItem.
        ''' CreateViewSelectQueryText can trigger that fill through ViewFieldItem.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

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
                ' Looks up by member name; Add has no registered column.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return Me.ViewNameShared
            End Get
        End Property

        Public Enum Fields
            Add
            BillingRunGUID
            Account_Number
            Organization_Name
            Customer_Code
            Total_Calls
            Total_Cost
            Total_Foreign_Currency_Cost
        End Enum
    End Class

End Class
End Namespace
