' The Fields enum and the view members of CustomerCodeExpectedChargeSummary that none of its
' parts declares. The columns and their order are those of Unique.DTO.View.CustomerCodeExpectedChargeSummary:
' the customer code, item, vendor, organization and fiscal year of CustomerCodeExpectedChargeDetail, then
' its Total_Amount spread over the months of the fiscal year (Oct to Sep) by the pivot that the class's
' QuerySchema names (PivotTable over MonthAbbr), and their Total.

Namespace Schema
    Partial Class View
        Partial Class CustomerCodeExpectedChargeSummary
            ''' <summary>
            ''' Each member's name is the column alias that GetFields and CreateViewSelectQueryText
            ''' give it, so renaming a member renames a view column. The seven key members must also
            ''' exist under the same names in CustomerCodeExpectedChargeDetail.Fields, because both
            ''' methods map them by name with Enum.Parse, which throws if a name is missing.
            ''' </summary>
            Public Enum Fields
                GUID
                Customer_Code
                Item_Number_or_Name
                Vendor_Name
                Organization_Name
                Fiscal_Year_Name
                FiscalYearGUID
                Oct
                Nov
                Dec
                Jan
                Feb
                Mar
                Apr
                May
                Jun
                Jul
                Aug
                Sep
                Total
            End Enum

            Public Const ViewNameShared As String = "CustomerCodeExpectedChargeSummary"
            Private m_DbFields As DBFieldCollection

            ''' <summary>The detail columns each summary row is grouped by, in view order.</summary>
            Private Shared ReadOnly KeyFields As Fields() = {Fields.GUID, Fields.Customer_Code, Fields.Item_Number_or_Name, Fields.Vendor_Name, Fields.Organization_Name, Fields.Fiscal_Year_Name, Fields.FiscalYearGUID}

            ''' <summary>The month columns in fiscal year order; each holds the month's total amount.</summary>
            Private Shared ReadOnly MonthFields As Fields() = {Fields.Oct, Fields.Nov, Fields.Dec, Fields.Jan, Fields.Feb, Fields.Mar, Fields.Apr, Fields.May, Fields.Jun, Fields.Jul, Fields.Aug, Fields.Sep}

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' For example, Fn(Fields.Oct, True) gives "CustomerCodeExpectedChargeSummary.Oct",
            ''' while Fn(Fields.Oct) gives just "Oct".
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then Return ViewName & "." & whichField.ToString()
                    Return whichField.ToString()
                End Get
            End Property

            Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The collection is built on first use and kept for this instance; each new
                    ' instance builds its own.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    ' The lookup works because GetFields names every DBField after a member's
                    ' ToString().
                    Return ViewFields(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Columns are added as key fields, then months, then Total, which matches the order of
            ''' the enum and of the SELECT list.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New QuerySchema
                Dim fieldList As New DBFieldCollection
                For Each key As Fields In KeyFields
                    Dim detailField As CustomerCodeExpectedChargeDetail.Fields = CType([Enum].Parse(GetType(CustomerCodeExpectedChargeDetail.Fields), key.ToString()), CustomerCodeExpectedChargeDetail.Fields)
                    ' Only the two GUID keys are typed Guid; every other key is a String.
                    Dim keyType As Type = If(key = Fields.GUID OrElse key = Fields.FiscalYearGUID, GetType(Guid), GetType(String))
                    fieldList.Add(New DBField(sch.Detail.ViewName, sch.Detail.Fn(detailField), key.ToString(), keyType))
                Next
                For Each month As Fields In MonthFields
                    ' Each month column is read from the pivot alias.
                    fieldList.Add(New DBField(sch.PivotTable, month.ToString(), month.ToString(), GetType(Decimal)))
                Next
                ' The total has no source table, so the table name is empty and the expression
                ' stands in for the column.
                fieldList.Add(New DBField(String.Empty, TotalExpression(sch), Fields.Total.ToString(), GetType(Decimal)))
                Return fieldList
            End Function

            ''' <summary>The sum of the month columns, a month without amounts counting as zero.</summary>
            Private Shared Function TotalExpression(sch As QuerySchema) As String
                Dim parts As New List(Of String)
                For Each month As Fields In MonthFields
                    ' Each month becomes a term like ISNULL(<pivot alias>.[Oct], 0), and the
                    ' twelve terms are joined with " + ". This matters because the pivot leaves a
                    ' month with no detail rows as NULL, and in SQL a NULL term would make the
                    ' whole sum NULL.
                    parts.Add(String.Format("ISNULL({0}.[{1}], 0)", sch.PivotTable, month))
                Next
                Return String.Join(" + ", parts)
            End Function

            ''' <summary>
            ''' Reads the detail view's rows with the three-letter name of their billing start month
            ''' (MonthAbbr), pivots Total_Amount over the twelve months and adds the row's total.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema
                    ' This is the alias of the derived table that the PIVOT reads from.
                    Dim source As String = "SourceRows"
                    Dim keyList As New List(Of String)
                    Dim innerList As New List(Of String)
                    For Each key As Fields In KeyFields
                        Dim detailField As CustomerCodeExpectedChargeDetail.Fields = CType([Enum].Parse(GetType(CustomerCodeExpectedChargeDetail.Fields), key.ToString()), CustomerCodeExpectedChargeDetail.Fields)
                        ' After the PIVOT the key columns are reachable only through the pivot
                        ' alias. The inner list instead names them from the detail view and
                        ' aliases them with the summary names.
                        keyList.Add(String.Format("{0}.[{1}]", sch.PivotTable, key))
                        innerList.Add(String.Format("{0} AS [{1}]", sch.Detail.Fn(detailField, True), key))
                    Next
                    ' The three-letter month name must equal a month member name, or the row's
                    ' amount falls outside every IN column and is dropped. DATENAME follows the
                    ' session language, giving for example "Oct" under English.
                    innerList.Add(String.Format("LEFT(DATENAME(MONTH, {0}), 3) AS [{1}]", sch.Detail.Fn(CustomerCodeExpectedChargeDetail.Fields.Billing_Start_Date, True), sch.MonthAbbr))
                    innerList.Add(String.Format("{0} AS [{1}]", sch.Detail.Fn(CustomerCodeExpectedChargeDetail.Fields.Total_Amount, True), CustomerCodeExpectedChargeDetail.Fields.Total_Amount))

                    Dim monthList As New List(Of String)
                    Dim monthColumns As New List(Of String)
                    For Each month As Fields In MonthFields
                        monthList.Add(String.Format("[{0}]", month))
                        monthColumns.Add(String.Format("{0}.[{1}]", sch.PivotTable, month))
                    Next

                    Dim sb As New System.Text.StringBuilder(2048)
                    sb.Append("SELECT ").Append(String.Join(", ", keyList))
                    sb.Append(", ").Append(String.Join(", ", monthColumns))
                    sb.Append(", ").Append(TotalExpression(sch)).Append(" AS [").Append(Fields.Total.ToString()).Append("]")
                    ' PIVOT groups by every inner column except Total_Amount and the month
                    ' abbreviation. That means exactly the seven keys form the grouping, and any
                    ' column added to innerList adds a grouping level.
                    sb.Append(" FROM (SELECT ").Append(String.Join(", ", innerList))
                    sb.Append(" FROM ").Append(sch.Detail.ViewName).Append(") AS ").Append(source)
                    ' Each month cell is the SUM of Total_Amount over the detail rows with that
                    ' key set and billing start month. For example, two October rows of 100 and 50
                    ' give Oct = 150.
                    sb.Append(" PIVOT (SUM([").Append(CustomerCodeExpectedChargeDetail.Fields.Total_Amount.ToString()).Append("]) FOR [").Append(sch.MonthAbbr).Append("] IN (")
                    sb.Append(String.Join(", ", monthList)).Append(")) AS ").Append(sch.PivotTable)
                    Return sb.ToString()
                End Get
            End Property
        End Class
    End Class
End Namespace
