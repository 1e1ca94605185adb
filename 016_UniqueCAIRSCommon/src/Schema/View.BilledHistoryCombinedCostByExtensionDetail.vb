' Builds a view that stacks three sources into one nine-column row shape: one-time equipment
' charges, recurring charges and call charges, combined with UNION ALL. Each source gets its own
' GetFields overload, and overload resolution on the argument's type picks it. Each overload emits
' the same nine columns in the same order, filling the charges that source lacks with
' Decimal-typed null fields. The parameterless GetFields describes the view's own columns for
' callers. ViewFields caches that list in m_DbFields, and ViewFieldItem reads it by column name.
' Any added column must go into all four lists at the same position, or the UNION ALL branches
' stop lining up.
Option Strict On
Imports Unique.Utilities
Imports System.Text
Namespace Schema
Partial Public Class View

    Partial Public Class BilledHistoryCombinedCostByExtensionDetail

        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Tags the view with two action class names, "BillingAccount" and "BillingReportTemplate",
        ''' in a new properties object built on every call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties()
            schemaProperties.ActionClass.Add("BillingAccount")
            schemaProperties.ActionClass.Add("BillingReportTemplate")
            Return schemaProperties
        End Function
        ''' <summary>
        ''' Emits SELECT ... FROM one-time UNION ALL SELECT ... FROM recurring UNION ALL SELECT ...
        ''' FROM calls. UNION ALL keeps duplicate rows, so a charge is never collapsed with an
        ''' identical one. In SQL the result's column names come from the first branch, so the
        ''' one-time branch's aliases name the view's columns.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schEqpOne As New BilledHistoryOneTimeByExtension
                Dim schEqpRec As New BilledHistoryRecurringByExtension
                Dim schCall As New BilledAssignCallsBySiteOrgAndExtWithNames
                Dim sb As New StringBuilder(1024)


                ' GetFields(schEqpOne) binds to the BilledHistoryOneTimeByExtension overload at
                ' compile time, and the two calls below bind the same way by argument type.
                sb.Append(CreateSelectClause(GetFields(schEqpOne), databaseType))
                sb.Append(FROM)
                sb.Append(schEqpOne.ViewName)
                sb.Append(UNIONALL)
                sb.Append(CreateSelectClause(GetFields(schEqpRec), databaseType))
                sb.Append(FROM)
                sb.Append(schEqpRec.ViewName)
                sb.Append(UNIONALL)
                sb.Append(CreateSelectClause(GetFields(schCall), databaseType))
                sb.Append(FROM)
                ' The call source supplies its name through TableOrViewName, while the two
                ' equipment sources use ViewName.
                sb.Append(schCall.TableOrViewName)
                Return sb.ToString

            End Get
        End Property
        ''' <summary>
        ''' Returns the enum member's name as the column name; with includeViewName it is prefixed
        ''' by a hard-coded view name, which must be kept equal to the real view name by hand.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.BilledHistoryCombinedCostByExtensionDetail.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BilledHistoryCombinedCostByExtensionDetail." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Describes the view's output columns by borrowing field definitions from the three
        ''' sources, renamed to this view's Fields names. Only the two equipment sources are passed
        ''' through UpdateDbFieldsToReferenceCurrentTable here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schEqpOne As New BilledHistoryOneTimeByExtension
            Dim schEqpRec As New BilledHistoryRecurringByExtension
            Dim schCall As New BilledAssignCallsBySiteOrgAndExtWithNames

            Utility.UpdateDbFieldsToReferenceCurrentTable(schEqpOne)
            Utility.UpdateDbFieldsToReferenceCurrentTable(schEqpRec)

            Dim m_DbFields As New DBFieldCollection
            ' The call view's fields are taken by position (3, 6, 1, 9, 12). If that view's field
            ' order changes, these silently pick different columns.
            m_DbFields.Add(schCall.ViewFields(3), Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(schCall.ViewFields(6), Fields.Item_Number_or_Name.ToString)
            m_DbFields.Add(schCall.ViewFields(1), Fields.Organization.ToString)
            m_DbFields.Add(schEqpOne.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.One_Time_Charge), Fields.One_Time_Charge.ToString)
            m_DbFields.Add(schEqpRec.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.Recurring_Charge), Fields.Recurring_Charge.ToString)
            m_DbFields.Add(schCall.ViewFields(9), Fields.Call_Charge.ToString)
            m_DbFields.Add(schEqpOne.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.Mission_Funded_One_Time_Charge), Fields.Mission_Funded_One_Time_Charge.ToString)
            m_DbFields.Add(schEqpRec.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.Mission_Funded_Recurring_Charge), Fields.Mission_Funded_Recurring_Charge.ToString)
            m_DbFields.Add(schCall.ViewFields(12), Fields.Mission_Funded_Call_Charge.ToString)
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Branch for call rows: key, item and organization come from the call view by position,
        ''' with call charges at positions 9 and 12. The four equipment charge columns are Decimal
        ''' null fields, so a call row carries NULL for them.
        ''' </summary>
        Private Function GetFields(ByVal schCall As BilledAssignCallsBySiteOrgAndExtWithNames) As DBFieldCollection
            Utility.UpdateDbFieldsToReferenceCurrentTable(schCall)

            Dim m_DbFields As New DBFieldCollection
            m_DbFields.Add(schCall.ViewFields(3), Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(schCall.ViewFields(6), Fields.Item_Number_or_Name.ToString)
            m_DbFields.Add(schCall.ViewFields(1), Fields.Organization.ToString)
            ' A field with expression "null", type Decimal, aliased to the target column name; it
            ' holds the column's slot so the branches keep equal width and order.
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.One_Time_Charge.ToString))
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Recurring_Charge.ToString))
            m_DbFields.Add(schCall.ViewFields(9), Fields.Call_Charge.ToString)
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Mission_Funded_One_Time_Charge.ToString))
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Mission_Funded_Recurring_Charge.ToString))
            m_DbFields.Add(schCall.ViewFields(12), Fields.Mission_Funded_Call_Charge.ToString)
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Branch for recurring rows: Organization_Name is renamed to Organization to match the
        ''' other branches. Only the recurring and mission-funded recurring charges are real; the
        ''' other four charges are Decimal nulls.
        ''' </summary>
        Private Function GetFields(ByVal schRecurring As BilledHistoryRecurringByExtension) As DBFieldCollection
            Utility.UpdateDbFieldsToReferenceCurrentTable(schRecurring)
            Dim m_DbFields As New DBFieldCollection
            m_DbFields.Add(schRecurring.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(schRecurring.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
            m_DbFields.Add(schRecurring.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.Organization_Name), Fields.Organization.ToString)
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.One_Time_Charge.ToString))
            m_DbFields.Add(schRecurring.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.Recurring_Charge), Fields.Recurring_Charge.ToString)
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Call_Charge.ToString))
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Mission_Funded_One_Time_Charge.ToString))
            m_DbFields.Add(schRecurring.ViewFieldItem(BilledHistoryRecurringByExtension.Fields.Mission_Funded_Recurring_Charge), Fields.Mission_Funded_Recurring_Charge.ToString)
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Mission_Funded_Call_Charge.ToString))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Branch for one-time rows: only One_Time_Charge and Mission_Funded_One_Time_Charge are
        ''' real. Recurring and call charges, both plain and mission-funded, are Decimal nulls in
        ''' the same slots as the other overloads.
        ''' </summary>
        Private Function GetFields(ByVal schOneTime As BilledHistoryOneTimeByExtension) As DBFieldCollection
            Utility.UpdateDbFieldsToReferenceCurrentTable(schOneTime)

            Dim m_DbFields As New DBFieldCollection
            m_DbFields.Add(schOneTime.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(schOneTime.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
            m_DbFields.Add(schOneTime.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.Organization_Name), Fields.Organization.ToString)
            m_DbFields.Add(schOneTime.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.One_Time_Charge), Fields.One_Time_Charge.ToString)
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Recurring_Charge.ToString))
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Call_Charge.ToString))
            m_DbFields.Add(schOneTime.ViewFieldItem(BilledHistoryOneTimeByExtension.Fields.Mission_Funded_One_Time_Charge), Fields.Mission_Funded_One_Time_Charge.ToString)
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Mission_Funded_Recurring_Charge.ToString))
            m_DbFields.Add(New DBField(String.Empty, "null", Nothing, GetType(Decimal), Nothing, DbFieldDefault.userInputValue, Nothing, Fields.Mission_Funded_Call_Charge.ToString))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Lazily builds the column list on first access and then returns the same cached
        ''' collection. Callers that change it change it for later calls too.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Looks a column up by the enum member's name. This works because every Add in GetFields
        ''' keys the field with Fields.X.ToString.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistoryCombinedCostByExtensionDetail.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns ViewNameShared, so every instance reports one shared name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Builds a fresh list on each call, holding only a new
        ''' BilledAssignCallsBySiteOrgAndExtWithNames instance.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim views As New List(Of IClsDatabaseView)
            views.Add(New BilledAssignCallsBySiteOrgAndExtWithNames)

            Return views
        End Function
    End Class
End Class
End Namespace
