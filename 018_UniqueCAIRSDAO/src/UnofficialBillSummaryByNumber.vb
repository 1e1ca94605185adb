' Serves the unofficial bill summary by number view. Summary lists are widened with summed charge
' and credit columns on top of whatever grouping the base class builds. Settings stores the action
' class in a shared field and hands its display list to the helper.
' DoSummaryList_SelectClauseOverrideFields builds the select text in a StringBuilder through
' AddSumToSelectString.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports System.Text

Public Class UnofficialBillSummaryByNumber
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.UnofficialBillSummaryByNumber

    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.UnofficialBillSummaryByNumber()
        Dim helper As New DAOBaseHelper(m_actionClass, "Unofficial Bill Summary by Number")
        helper.SourceSchema = New Common.Schema.View.UnofficialBillSummaryByNumber()
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper
    End Function

    ''' <summary>
    ''' The base select clause comes first, followed by eight aggregates. Each field name comes from
    ''' the view schema's Fn with False, and that same name is used as the alias. Summed columns
    ''' therefore keep the view's names in the grouped result.
    ''' </summary>
    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(p_modelState As ModelState, groupByFields As String, displayKey As String) As String
        Dim viewSchema As New Common.Schema.View.UnofficialBillSummaryByNumber

        Dim strSelectClause As New StringBuilder

        strSelectClause.Append(MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.RCAmount, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.BasicRateCharge, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.BasicRateEndUserCharge, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.BasicRateLessEndUserCharge, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.BasicChargePartial, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.DetailCredits, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.CreditPercentage, False))
        AddSumToSelectString(strSelectClause, viewSchema.Fn(Common.Schema.View.UnofficialBillSummaryByNumber.Fields.TotalExpressAudit, False))

        Return strSelectClause.ToString()
    End Function

    ''' <summary>
    ''' Each call writes a leading comma, so the text already in the builder must end with a field.
    ''' For a name N the appended text is ",SUM(N) AS N".
    ''' </summary>
    Private Sub AddSumToSelectString(ByVal str As StringBuilder, ByVal fieldName As String)
        str.Append(",")
        str.Append("SUM(")
        str.Append(fieldName)
        str.Append(") AS ")
        str.Append(fieldName)
    End Sub

End Class
