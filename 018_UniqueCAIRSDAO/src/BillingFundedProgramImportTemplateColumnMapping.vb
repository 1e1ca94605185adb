''' <summary>
''' Data access for funded program import template column mappings: it lists them like the base
''' class, then adds a default system-field dropdown to the listed data set.
''' </summary>
Public Class BillingFundedProgramImportTemplateColumnMapping
	Inherits DAOBase

	Private Shared m_actionClass As CAIRS.Common.Actions.BillingFundedProgramImportTemplateColumnMapping

#Region " Constructors and Parameters "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.BillingFundedProgramImportTemplateColumnMapping
		Dim results As New DAOBaseHelper(m_actionClass, "Funded Program Import Template Column Mapping")
		results.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		results.SourceSchema = New Common.Schema.BillingFundedProgramImportTemplateColumnMapping
		results.Displays.ListClass = m_actionClass.DisplayList

		Return results
	End Function

#End Region

#Region " Misc Methods "

	''' <summary>
	''' The base list runs first, and the dropdown is then added to the DataSet that the model state
	''' holds under the "DataSet" key, so the order of these two steps matters.
	''' </summary>
	Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
		MyBase.DoList(p_modelState)

		Dim ds = CType(p_modelState.HashTable("DataSet"), DataSet)
		Dim columnMappingDropdown As New Common.Helpers.Utility.Billing.FundedProgram.ColumnMappingSystemFieldDropdown
		columnMappingDropdown.AddDefaultDropdownToDataset(ds)
	End Sub

#End Region

End Class
