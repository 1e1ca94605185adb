' Rolls the combined-cost detail view up to one row per billed history, item and organization,
' summing each of its six charge columns into Total_ columns. One field collection drives both the
' SELECT list and the GROUP BY clause: the aggregate type on each field decides whether it is
' grouped, summed or maxed. ViewFields caches that collection in m_DbFields, and ViewFieldItem
' reads it by column name. DependentViews names the detail view as its single source.
Option Strict On
Imports Unique.Utilities
Imports System.Text
Namespace Schema
Partial Public Class View

    Partial Public Class BilledHistoryCombinedCostByExtensionSummary


        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Tags the view with the action class names "BillingAccount" and "BillingReportTemplate",
        ''' building a new properties object each time.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties()
            schemaProperties.ActionClass.Add("BillingAccount")
            schemaProperties.ActionClass.Add("BillingReportTemplate")
            Return schemaProperties
        End Function
        ''' <summary>
        ''' SELECT and GROUP BY come from the same ViewFields collection. Only the three Group-typed
        ''' columns should reach GROUP BY, while the Sum and Max columns appear aggregated in
        ''' SELECT.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim schCostDetail As New BilledHistoryCombinedCostByExtensionDetail
                Dim sb As New StringBuilder(1024)


                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                sb.Append(FROM)
                sb.Append(schCostDetail.ViewName)
                sb.Append(CreateGroupByClause(Me.ViewFields, databaseType))

                Return sb.ToString

            End Get
        End Property
        ''' <summary>
        ''' Returns the column name, optionally prefixed with a hard-coded view name that must match
        ''' the real view name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.BilledHistoryCombinedCostByExtensionSummary.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BilledHistoryCombinedCostByExtensionSummary." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields directly as well as returning it, so ViewFields stores the same
        ''' object it gets back.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim schCostDetail As New BilledHistoryCombinedCostByExtensionDetail
            Utility.UpdateDbFieldsToReferenceCurrentTable(schCostDetail)
            m_DbFields = New DBFieldCollection
            ' The grouping key is BilledHistoryGUID, Item_Number_or_Name and Organization. All
            ' detail rows sharing these three values fold into one summary row.
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, DBField.SqlAggregateType.Group)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.Group)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Organization), Fields.Organization.ToString, DBField.SqlAggregateType.Group)
            ' SQL SUM skips NULLs, so the nulls padded into non-matching detail branches do not
            ' distort totals. Example: a recurring row with 10 and a one-time row with 5 for the
            ' same key give Total_Recurring_Charges 10 and Total_One_Time_Charges 5. A key with no
            ' one-time rows gets NULL rather than 0.
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.One_Time_Charge), Fields.Total_One_Time_Charges.ToString, DBField.SqlAggregateType.Sum)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Recurring_Charge), Fields.Total_Recurring_Charges.ToString, DBField.SqlAggregateType.Sum)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Call_Charge), Fields.Total_Call_Charges.ToString, DBField.SqlAggregateType.Sum)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Mission_Funded_One_Time_Charge), Fields.Total_Mission_Funded_One_Time_Charges.ToString, DBField.SqlAggregateType.Sum)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Mission_Funded_Recurring_Charge), Fields.Total_Mission_Funded_Recurring_Charges.ToString, DBField.SqlAggregateType.Sum)
            m_DbFields.Add(schCostDetail.ViewFieldItem(BilledHistoryCombinedCostByExtensionDetail.Fields.Mission_Funded_Call_Charge), Fields.Total_Mission_Funded_Call_Charges.ToString, DBField.SqlAggregateType.Sum)
            ' No table holds these export columns; typed NULLs under MAX keep the GROUP BY valid.
            m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS NVARCHAR(255))", Fields.Mission_Address.ToString, GetType(String)), Fields.Mission_Address.ToString, DBField.SqlAggregateType.Max)
            m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS NVARCHAR(255))", Fields.Telecom_Item_Type.ToString, GetType(String)), Fields.Telecom_Item_Type.ToString, DBField.SqlAggregateType.Max)

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily builds and caches the column list; later calls return the same collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Reads a column by the enum member's name, matching the keys used in GetFields.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As BilledHistoryCombinedCostByExtensionSummary.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Returns a new list holding a fresh detail view instance, the view this summary selects
        ''' from.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim views As New List(Of IClsDatabaseView)
            views.Add(New BilledHistoryCombinedCostByExtensionDetail)
            Return views
        End Function
    End Class
End Class
End Namespace
