' Maps one profile-level display setting per row, with DisplayProfileList as its collection. For a
' display key and a profile, each row says whether a named field is visible and whether it is
' read-only. Each RegisterProperty call pairs a business property with its DTO column.
' LoadDisplayProfile in DisplayKey fills the list by filtering on DisplayGUID and ProfileGUID.
Imports Unique.Base
Imports Unique.DTO
Imports Unique.Utilities.Search

Namespace BO.Customization
	<Serializable()>
	Public Class DisplayProfile
		Inherits BusinessObject(Of DisplayProfile, Table.CoreDisplayProfile.DTOBasic)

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
		Public Property ProfileGuid() As Guid
			Get
				Return GetProperty(_ProfileGuid)
			End Get
			Set(value As Guid)
				SetProperty(_ProfileGuid, value)
			End Set
		End Property
		Private _ProfileGuid As PropertyDetail(Of Guid) = RegisterProperty(Function(b) b.ProfileGuid, Function(d) d.ProfileGUID)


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
		''' Matched against the descriptor's StandardCaption when overlays are applied, so it must
		''' equal the field's attribute standard name to have any effect.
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
		''' Inverted when applied, so False sets HiddenByProfile on the matching field.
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


		''' <summary>
		''' Copied straight into ReadOnlyByProfile, and of the three setting levels only this one
		''' carries a read-only value.
		''' </summary>
		<ComponentModel.DataAnnotations.ScaffoldColumn(False)>
		Public Property [ReadOnly]() As Boolean
			Get
				Return GetProperty(_ReadOnly)
			End Get
			Set(value As Boolean)
				SetProperty(_ReadOnly, value)
			End Set
		End Property
		Private _ReadOnly As PropertyDetail(Of Boolean) = RegisterProperty(Function(b) b.ReadOnly, Function(d) d.ReadOnly)

		#End Region

		#End Region

	End Class

	''' <summary>
	''' Has no members of its own, and filtering comes from the query arguments passed to List.
	''' </summary>
	<Serializable()>
	Public Class DisplayProfileList
		Inherits BusinessListObject(Of DisplayProfileList, DisplayProfile, Table.CoreDisplayProfile.DTOBasic)

	End Class

End Namespace
