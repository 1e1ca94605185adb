' Defines a combined billing summary view whose rows are every row of the one-time charge summary
' view followed by every row of the recurring charge summary view. CreateViewSelectQueryText
' builds that UNION ALL as query text. The field list is built once from the one-time summary
' view's fields, each stored under this view's own Fields name, and is cached in m_DbFields.
' ViewFields and ViewFieldItem share that cache, so either can be called first. Fn turns a Fields
' member into a plain or view-qualified column name for building queries.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class BillSummaryRecurringAndOneTimeCharges
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Builds a new object on each call, naming the two action classes tied to this view.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("BillingReportTemplate")

            Return metaProperties
        End Function

        ''' <summary>
        ''' Both halves use SELECT *, and UNION ALL pairs columns by position, so the two source
        ''' views must list the same columns in the same order; UNION ALL also keeps duplicate rows
        ''' instead of removing them.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' 1024 is only the builder's starting capacity; longer text still grows it.
                Dim sql As New System.Text.StringBuilder(1024)

                Dim SummaryChargeView = New View.BillSummaryOfOneTimeCharges
                sql.Append("(SELECT * ")
                sql.Append(FROM)
                sql.Append(SummaryChargeView.ViewName)
                sql.Append(UNIONALL)

                Dim SummaryRecurringChargeView = New View.BillSummaryOfRecurringCharges
                sql.Append("SELECT * ")
                sql.Append(FROM)
                sql.Append(SummaryRecurringChargeView.ViewName)
                ' The closing parenthesis matches the one opened before the first SELECT, so the
                ' whole union is returned as one parenthesised expression.
                sql.Append(")")

                Return sql.ToString

            End Get

        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Fiscal_Year) gives "Fiscal_Year", and Fn(Fields.Fiscal_Year,
        ''' True) gives ViewName followed by ".Fiscal_Year".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(Me.ViewName, ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Takes the field list from the one-time summary view, then changes only the first entry.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim sumeyond = New View.BillSummaryOfRecurringCharges
            Dim fieldCollection As DBFieldCollection = GetFields_SummaryOneTimeCharges()

            ' Index 0 is Total_Bills, the first field the helper adds, so only that field's table
            ' name becomes the recurring summary view's name; the other nine keep whatever the
            ' one-time view gave them.
            fieldCollection(0).TableName = sumeyond.ViewName

            Return fieldCollection
        End Function

        ''' <summary>
        ''' Adds ten fields in the order of the Fields enum, each read from the one-time summary
        ''' view and keyed by the matching name in this view's enum.
        ''' </summary>
        Private Function GetFields_SummaryOneTimeCharges() As DBFieldCollection
            Dim summary = New View.BillSummaryOfOneTimeCharges

            ' Runs on the source view before any of its fields are read, so the fields copied
            ' below reflect what this call sets on them.
            Utility.UpdateDbFieldsToReferenceCurrentTable(summary)

            Dim aField As New DBFieldCollection

            ' The key is this view's enum name, not the source view's, so ViewFieldItem and Fn on
            ' this class find the field under the same name.
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Total_Bills), Fields.Total_Bills.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Fiscal_Month), Fields.Fiscal_Month.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Billing_Period_Start_Date), Fields.Billing_Period_Start_Date.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Billing_Period_End_Date), Fields.Billing_Period_End_Date.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Organization_Path), Fields.Organization_Path.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Total_One_Time_Charge), Fields.Total_One_Time_Charge.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Total_Recurring_Charge), Fields.Total_Recurring_Charge.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfOneTimeCharges.Fields.Total_Quantity), Fields.Total_Quantity.ToString)

            Return aField
        End Function

        ''' <summary>
        ''' Works the same way as the one-time helper, with the same ten keys in the same order, but
        ''' reads each field from the recurring summary view.
        ''' </summary>
        Private Function GetFields_SummaryRecurringCharges() As DBFieldCollection
            Dim summary = New View.BillSummaryOfRecurringCharges

            Utility.UpdateDbFieldsToReferenceCurrentTable(summary)

            Dim aField As New DBFieldCollection

            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Total_Bills), Fields.Total_Bills.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Fiscal_Month), Fields.Fiscal_Month.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Billing_Period_Start_Date), Fields.Billing_Period_Start_Date.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Billing_Period_End_Date), Fields.Billing_Period_End_Date.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Organization_Path), Fields.Organization_Path.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Total_One_Time_Charge), Fields.Total_One_Time_Charge.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Total_Recurring_Charge), Fields.Total_Recurring_Charge.ToString)
            aField.Add(summary.ViewFieldItem(View.BillSummaryOfRecurringCharges.Fields.Total_Quantity), Fields.Total_Quantity.ToString)

            Return aField
        End Function

        ''' <summary>
        ''' Builds the list only while the cache is empty; later calls return the same collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' For example, ViewFieldItem(Fields.Fiscal_Month) loads the cache if needed and then looks
        ''' up the key "Fiscal_Month".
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

        ''' <summary>
        ''' Member names serve as collection keys in ViewFieldItem and as column names in Fn, so
        ''' renaming a member changes both.
        ''' </summary>
        Public Enum Fields
            Total_Bills
            Fiscal_Year
            Fiscal_Month
            Billing_Period_Start_Date
            Billing_Period_End_Date
            Equipment_or_Service_Name
            Organization_Path
            Total_One_Time_Charge
            Total_Recurring_Charge
            Total_Quantity
            EquipID
        End Enum
    End Class


End Class
End Namespace
