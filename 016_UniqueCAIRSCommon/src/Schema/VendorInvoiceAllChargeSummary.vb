' Exposes the field list and name of the vendor invoice charge summary view, building the fields
' once into m_DbFields and reusing them.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	''' <summary>
	''' All charge summary - from rates table
	''' </summary>
	Partial Public Class VendorInvoiceAllChargeSummary
		Implements IClsDatabaseView, IClsDataDefinition

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Fetches a single field by its enum name, filling the cache through ViewFields first if
		''' it is empty.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
	End Class
End Class
End Namespace
