' Defines the customer-code document, which exposes a single field group labelled "Reports" backed
' by the CustomerCodeNoticeTemplateDropdown schema. The constructor registers that group in the
' base list so field-group queries and placeholder replacement see it.
Imports Unique.Utilities

Namespace Document
Public Class CustomerCode
	Inherits UniqueDocumentBase

	Public Class FieldReportDefinition
		Inherits UniqueFieldGroupBase

		Private m_SchCustomerCodeDropdown As Schema.CustomerCodeNoticeTemplateDropdown

		Public Sub New()
			m_SchCustomerCodeDropdown = New Schema.CustomerCodeNoticeTemplateDropdown()
		End Sub

		Public ReadOnly Property SchCustomerCode() As Schema.CustomerCodeNoticeTemplateDropdown
			Get
				Return m_SchCustomerCodeDropdown
			End Get
		End Property

		Public Overrides ReadOnly Property SchemaDefinition() As IClsDataDefinition
			Get
				Return m_SchCustomerCodeDropdown
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayName() As String
			Get
				Return "Reports"
			End Get
		End Property
	End Class

	Public FieldReport As FieldReportDefinition

	Public Sub New()
		FieldReport = New FieldReportDefinition()

		' Without this registration the group would not appear in ReturnAllFieldGroups.
		m_lstFieldGroups.Add(FieldReport)
	End Sub

End Class
End Namespace
