' Provides data access for the billing equipment and service summary, whose schema is the one held
' by the action's display list rather than a new instance. The summary override removes the three
' charge and quantity columns from the group-by text and adds them back as SUMs, so grouped rows
' keep the same column names.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Actions = Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports UM = Unique.Meta
Imports Unique.CoreBase.ActionBase

Public Class BillingEquipmentAndServiceSummary
    Inherits DAOBase

    Private Shared m_actionClass As Actions.BillingEquipmentAndServiceSummary

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.BillingEquipmentAndServiceSummary
        Dim daos As New DAOBaseHelper(m_actionClass, "Billing Equipment And Service Summary")
        ' DirectCast throws InvalidCastException unless the display list is a DisplayItemBase(Of
        ' BillSummaryRecurringAndOneTimeCharges), so the list and this schema type must match.
        daos.SourceSchema = DirectCast(m_actionClass.DisplayList, DisplayItemBase(Of BillSummaryRecurringAndOneTimeCharges)).SchemaRef
        daos.Displays.ListClass = m_actionClass.DisplayList
        Return daos
    End Function

    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(ByVal p_modelState As Utilities.ModelState, ByVal groupByFields As String, displayKey As String) As String
        ' Reads the schema object from the same display list as Settings, so the field names match
        ' the ones the list uses.
        Dim billSummaryCharges As BillSummaryRecurringAndOneTimeCharges = DirectCast(m_actionClass.DisplayList, DisplayItemBase(Of BillSummaryRecurringAndOneTimeCharges)).SchemaRef
        Dim strMACSUM As String = billSummaryCharges.Fn(BillSummaryRecurringAndOneTimeCharges.Fields.Total_Recurring_Charge)
        Dim strMACS As String = billSummaryCharges.Fn(BillSummaryRecurringAndOneTimeCharges.Fields.Total_Quantity)
        Dim strUnbilled_OneTime_Charges As String = billSummaryCharges.Fn(BillSummaryRecurringAndOneTimeCharges.Fields.Total_One_Time_Charge)

        '--- Remove the aggregated field column from the group by in case it exists
        groupByFields = Text.RegularExpressions.Regex.Replace(groupByFields, String.Format("{0},?", strMACSUM), String.Empty)
        ' Each pattern is the field name plus an optional comma, so "Site,Total_Quantity,Region"
        ' becomes "Site,Region".
        groupByFields = Text.RegularExpressions.Regex.Replace(groupByFields, String.Format("{0},?", strMACS), String.Empty)
        groupByFields = Text.RegularExpressions.Regex.Replace(groupByFields, String.Format("{0},?", strUnbilled_OneTime_Charges), String.Empty)
        ' Removes the comma or space left when the removed field was last, e.g.
        ' "Site,Total_Quantity" becomes "Site," after the regex and then "Site".
        groupByFields = groupByFields.TrimEnd(","c, " "c)
        ' Each sum is aliased to its own column name, so the summary keeps the same columns as
        ' the detail list. For example, "Site" gives "Site,SUM(Total_Recurring_Charge) AS Total_Recurring_Charge,...".
        Return groupByFields & If(groupByFields = String.Empty, String.Empty, ",") & "SUM(" & strMACSUM & ") AS " & strMACSUM & "," &
                                                                                     "SUM(" & strMACS & ") AS " & strMACS & "," &
                                                                                      "SUM(" & strUnbilled_OneTime_Charges & ") AS " & strUnbilled_OneTime_Charges
    End Function
End Class
