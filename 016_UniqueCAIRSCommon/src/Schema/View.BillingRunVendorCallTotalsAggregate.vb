' Rolls the rows of BillingRunVendorCallNumberChargeTotals up to one row per billing run.
' GetFields takes its source columns from that view through Query.Total.ViewFieldItem. It groups
' by BillingRunGUID, applies CountAll to Total_Calls and DecimalSum to the two cost totals.
' CreateViewSelectQueryText selects from Query.Total.ViewName rather than a table, so the charge
' totals view has to exist in the database before this one is created or queried.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class BillingRunVendorCallNumberChargeTotalsAggregate
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim DataDefinition As New Unique.Meta.DBSchema.MetaSchemaProperties
            DataDefinition.ActionClass.Add("BillingAccount")
            DataDefinition.ActionClass.Add("VendorInvoice")

            Return DataDefinition

        End Function

        ''' <summary>
        ''' The ViewFieldItem argument type ties Query.Total to the charge totals view's Fields
        ''' enum, so an alias renamed there must be renamed here as well.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim Query = New QuerySchema
            Dim Fields As New DBFieldCollection

            ' Group By(s)
            Fields.Add(Query.Total.ViewFieldItem(View.BillingRunVendorCallNumberChargeTotals.Fields.BillingRunGUID), View.BillingRunVendorCallNumberChargeTotalsAggregate.Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

            ' Column(s)
            Fields.Add(Query.Total.ViewFieldItem(View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Calls), View.BillingRunVendorCallNumberChargeTotalsAggregate.Fields.Total_Calls.ToString, DBField.SqlAggregateType.CountAll, Nothing, Nothing)
            ' The cost totals are summed again across the account, organization and customer rows
            ' of each run; for example, rows of 4.66 and 0.67 for one run give 5.33.
            Fields.Add(Query.Total.ViewFieldItem(View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Cost), View.BillingRunVendorCallNumberChargeTotalsAggregate.Fields.Total_Cost.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)
            Fields.Add(Query.Total.ViewFieldItem(View.BillingRunVendorCallNumberChargeTotals.Fields.Total_Foreign_Currency_Cost), View.BillingRunVendorCallNumberChargeTotalsAggregate.Fields.Total_Foreign_Currency_Cost.ToString, DBField.SqlAggregateType.DecimalSum, Nothing, Nothing)

            Return Fields

        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim Query = New QuerySchema
                Dim StringBuilder As New System.Text.StringBuilder(1024)

                '' create the select columns
                StringBuilder.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                '' from
                StringBuilder.Append(FROM)
                ' Uses the source view's name, not a table name, which is what makes this view
                ' depend on BillingRunVendorCallNumberChargeTotals.
                StringBuilder.Append(Query.Total.ViewName)
                StringBuilder.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))

                '' Return the total select string
                Return StringBuilder.ToString

            End Get
        End Property

        ''' <summary>
        ''' Returns the field name as given, or prefixed with ViewName and DOT when
        ''' includeViewName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get

                If includeViewName Then
                    Return ViewName & DOT & whichField.ToString
                Else
                    Return whichField.ToString
                End If

            End Get
        End Property

        ''' <summary>
        ''' Add has no column in GetFields; the other four members match its aliases.
        ''' </summary>
        Public Enum Fields
            Add
            BillingRunGUID
            Total_Calls
            Total_Cost
            Total_Foreign_Currency_Cost
        End Enum
    End Class

End Class
End Namespace
