' Maps one per-user display setting per row, with DisplayUserList as its collection. For a display
' key and a user, each row says whether a named field is visible. DisplayKey loads the rows of the
' current session's user and applies them after the system and profile settings. They set
' HiddenByUser independently of the system and profile flags.
Imports Unique.Base
Imports Unique.DTO
Imports Unique.Utilities.Search

Namespace BO.Customization
	<Serializable()>
	Public Class DisplayUser
		Inherits BusinessObject(Of DisplayUser, Table.CoreDisplayUser.DTOBasic)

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


		''' <summary>
		''' Filled from the UserGUID column, which LoadDisplayUser filters with the session user's
		''' Guid.
		''' </summary>
		<ComponentModel.DataAnnotations.ScaffoldColumn(False)>
		Public Property UserGuid() As Guid
			Get
				Return GetProperty(_UserGuid)
			End Get
			Set(value As Guid)
				SetProperty(_UserGuid, value)
			End Set
		End Property
		Private _UserGuid As PropertyDetail(Of Guid) = RegisterProperty(Function(b) b.UserGuid, Function(d) d.UserGUID)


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
		''' Matched against the descriptor's standard caption, and unmatched names are ignored.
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
		''' Visibility is the only per-user setting here, and its negation becomes HiddenByUser.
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
	''' Has no members of its own, and rows come from the query arguments given to List.
	''' </summary>
	<Serializable()>
	Public Class DisplayUserList
		Inherits BusinessListObject(Of DisplayUserList, DisplayUser, Table.CoreDisplayUser.DTOBasic)

	End Class
End Namespace
