''' <summary>
''' Data access for the unofficial bill summary by subscriber view; its summary lists add sums of
''' eight cost columns to the base select fields.
''' </summary>
Public Class UnofficialBillSummaryBySubscriber
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.UnofficialBillSummaryBySubscriber

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New CAIRS.Common.Actions.UnofficialBillSummaryBySubscriber
		Dim results As New DAOBaseHelper(m_actionClass, "Unofficial Bill Summary by Subscriber")
		results.SourceSchema = New Common.Schema.View.UnofficialBillSummaryBySubscriber
		results.Displays.ListClass = m_actionClass.DisplayList

		Return results
	End Function

#End Region

#Region "Methods"

	''' <summary>
	''' The base select fields come first and each cost column is appended as a sum, so grouped
	''' summary rows carry totals for those costs under their original column names.
	''' </summary>
	Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(p_modelState As Utilities.ModelState, groupByFields As String, displayKey As String) As String
		With New Common.Schema.View.UnofficialBillSummaryBySubscriber
			Dim sb As New Text.StringBuilder

			sb.Append(MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey))
			AddSumToSelectString(sb, .Fn(.Fields.TotalCostIncreaseInDispute))
			AddSumToSelectString(sb, .Fn(.Fields.TotalCostAdjustedToApplyToBill))
			AddSumToSelectString(sb, .Fn(.Fields.TotalCostOfNoBill))
			AddSumToSelectString(sb, .Fn(.Fields.TotalCostAdjustedNotToApplyToBill))
			AddSumToSelectString(sb, .Fn(.Fields.TotalCostReverseAdjustment))
			AddSumToSelectString(sb, .Fn(.Fields.NetAccountPlanCost))
			AddSumToSelectString(sb, .Fn(.Fields.NetAccountLoadCost))
			AddSumToSelectString(sb, .Fn(.Fields.NetApplicationCost))

			Return sb.ToString
		End With
	End Function

	''' <summary>
	''' For a field name F it appends ",SUM(F) AS F"; the leading comma separates it from the text
	''' already in the builder, and the alias keeps the column name unchanged.
	''' </summary>
	Private Sub AddSumToSelectString(str As Text.StringBuilder, fieldName As String)
		str.Append(",")
		str.Append("SUM(")
		str.Append(fieldName)
		str.Append(") AS ")
		str.Append(fieldName)
	End Sub

#End Region
End Class
