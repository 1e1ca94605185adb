' Maps one system-wide display setting per row, with DisplaySystemList as its collection. For a
' display key, each row says whether a named field is visible. DisplayKey loads these rows by
' DisplayGUID alone, with no user or profile filter.
Imports Unique.Base
Imports Unique.DTO
Imports Unique.Utilities.Search

Namespace BO.Customization
	<Serializable()>
	Public Class DisplaySystem
		Inherits BusinessObject(Of DisplaySystem, Table.CoreDisplaySystem.DTOBasic)

		#Region " System Sub Classes: Display Fields "
		#Region " Properties "

		<ComponentModel.DataAnnotations.ScaffoldColumn(False)>
		Public Property Guid() As Guid
			Get
				Return GetProperty(_guid)
			End Get
			Set(value As Guid)
				SetProperty(_guid, value)
			End Set
		End Property
		Private _guid As PropertyDetail(Of Guid) = RegisterProperty(Function(b) b.Guid, Function(d) d.GUID)


		<ComponentModel.DataAnnotations.ScaffoldColumn(False)>
		Public Property DisplayGuid() As Guid
			Get
				Return GetProperty(_displayGuid)
			End Get
			Set(value As Guid)
				SetProperty(_displayGuid, value)
			End Set
		End Property
		Private _displayGuid As PropertyDetail(Of Guid) = RegisterProperty(Function(b) b.DisplayGuid, Function(d) d.DisplayGUID)


		''' <summary>
		''' Must equal the field's attribute standard name to match a descriptor during the overlay.
		''' </summary>
		Public Property StandardFieldName() As String
			Get
				Return GetProperty(_StandardFieldName)
			End Get
			Set(value As String)
				SetProperty(_StandardFieldName, value)
			End Set
		End Property
		Private _StandardFieldName As PropertyDetail(Of String) = RegisterProperty(Function(b) b.StandardFieldName, Function(d) d.StandardFieldName)


		''' <summary>
		''' Stored as visibility, and the overlay writes its negation to HiddenBySystem.
		''' </summary>
		<ComponentModel.DataAnnotations.ScaffoldColumn(False)>
		Public Property Visible() As Boolean
			Get
				Return GetProperty(_Visible)
			End Get
			Set(value As Boolean)
				SetProperty(_Visible, value)
			End Set
		End Property
		Private _Visible As PropertyDetail(Of Boolean) = RegisterProperty(Function(b) b.Visible, Function(d) d.Visible)


		#End Region

		#End Region

	End Class

	''' <summary>
	''' Adds no members, and filtering comes from the query arguments given to List.
	''' </summary>
	<Serializable()>
	Public Class DisplaySystemList
		Inherits BusinessListObject(Of DisplaySystemList, DisplaySystem, Table.CoreDisplaySystem.DTOBasic)

	End Class
End Namespace
