' Defines the late-payment document with three field groups: subscriber data, overdue
' billing-account data from a view, and commanding-officer data. Each group wraps one schema
' definition whose table or view name it enforces on its row. The constructor registers all three
' in a fixed order, which is the order ReplaceDataFieldsWithValues applies them.
Namespace Document
Public Class LatePayment
	Inherits UniqueDocumentBase

	Public Class FieldSubcriberDefinition
		Inherits UniqueFieldGroupBase

		''' <summary>
		''' Field initializers run before a constructor body, so the = Nothing on m_SchSubcriber
		''' below is overwritten here and the property never returns Nothing.
		''' </summary>
		Public Sub New()
			m_SchSubcriber = New Schema.SubscriberMain
		End Sub

		'Subcriber Schema Fields
		Private m_SchSubcriber As Schema.SubscriberMain = Nothing
		Public ReadOnly Property SchSubcriber() As Schema.SubscriberMain
			Get
				Return m_SchSubcriber
			End Get
		End Property

		Public Overrides ReadOnly Property SchemaDefinition() As Utilities.IClsDataDefinition
			Get
				Return SchSubcriber
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayName() As String
			Get
				Return "Subcriber fields"
			End Get
		End Property
	End Class
	''' <summary>
	''' Created at declaration, so the instance exists by the time the document constructor body
	''' adds it to the list.
	''' </summary>
	Public FieldSubcriber As New FieldSubcriberDefinition

	Public Class FieldAccountDefinition
		Inherits UniqueFieldGroupBase
		Public Sub New()
			m_schAccount = New Schema.View.AccountOverdueBalance
		End Sub

		'Billing account fields.
		Private m_schAccount As Schema.View.AccountOverdueBalance = Nothing
		Public ReadOnly Property SchAccount() As Schema.View.AccountOverdueBalance
			Get
				Return m_schAccount
			End Get
		End Property

		Public Overrides ReadOnly Property SchemaDefinition() As Utilities.IClsDataDefinition
			Get
				Return SchAccount
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayName() As String
			Get
				Return "Billing Account fields"
			End Get
		End Property
	End Class
	Public FieldAccount As New FieldAccountDefinition


	Public Class FieldCommandingOfficerDefinition
		Inherits UniqueFieldGroupBase

		Public Sub New()
			m_schOfficer = New Schema.CommandingOfficer
		End Sub

		Private m_schOfficer As Schema.CommandingOfficer = Nothing
		Public ReadOnly Property SchOfficer() As Schema.CommandingOfficer
			Get
				Return m_schOfficer
			End Get
		End Property

		Public Overrides ReadOnly Property SchemaDefinition() As Utilities.IClsDataDefinition
			Get
				Return SchOfficer
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayName() As String
			Get
				Return "Commanding Officer fields"
			End Get
		End Property
	End Class
	Public FieldCommandingOfficer As New FieldCommandingOfficerDefinition

	''' <summary>
	''' Subscriber first, then account, then officer; a column name shared by two groups is filled
	''' from the earlier one.
	''' </summary>
	Public Sub New()
		m_lstFieldGroups.Add(FieldSubcriber)
		m_lstFieldGroups.Add(FieldAccount)
		m_lstFieldGroups.Add(FieldCommandingOfficer)
	End Sub

End Class
End Namespace
