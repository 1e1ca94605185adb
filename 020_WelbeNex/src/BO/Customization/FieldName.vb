' Maps standard field names to customized names and provides an application-cache lookup from one
' to the other. GetCustomName reads only the dictionary that AddToCache stores. Until AddToCache
' has run, it returns its input unchanged.
Imports Unique.Base
Imports Unique.CoreBase
Imports Unique.DTO.Table
Imports Unique.Utilities.Search

Namespace BO.Customization
	<Serializable()>
	Public Class FieldName
		Inherits BusinessObject(Of FieldName, CoreFieldName.DTOBasic)

		Public Sub New()

		End Sub

#Region "Properties"


		Private _StandardName As PropertyDetail(Of String) = RegisterProperty(Function(b) b.StandardName, Function(d) d.StandardName)
		Public Property StandardName() As String
			Get
				Return GetProperty(_StandardName)
			End Get
			Set(ByVal value As String)
				SetProperty(_StandardName, value)
			End Set
		End Property
		Private _CustomName As PropertyDetail(Of String) = RegisterProperty(Function(b) b.CustomName, Function(d) d.CustomName)
		Public Property CustomName() As String
			Get
				Return GetProperty(_CustomName)
			End Get
			Set(ByVal value As String)
				SetProperty(_CustomName, value)
			End Set
		End Property


#End Region

	End Class
	Public Class FieldNameList
		Inherits BusinessListObject(Of FieldNameList, FieldName, CoreFieldName.DTOBasic)

		Public Sub New()
		End Sub

		Const CacheKeyFieldNameList As String = "FieldCustomNameLookup"

		''' <summary>
		''' Falls back to the input when the cache holds no dictionary or has no entry for the name.
		''' </summary>
		Public Shared Function GetCustomName(standardName As String) As String
			Dim objKeyLookup As Object = Nothing
			If Not Root.CoreManager.Value.Memory.Cache.TryGetValue(CacheKeyFieldNameList, objKeyLookup) Then
				Return standardName
			Else
				Dim lookup As Dictionary(Of String, String) = DirectCast(objKeyLookup, Dictionary(Of String, String))
				Dim customName As String = String.Empty
				If Not lookup.TryGetValue(standardName, customName) Then
					Return standardName
				Else
					Return customName
				End If
			End If
		End Function

		''' <summary>
		''' Rebuilds and replaces the whole cached dictionary. Names with an empty or Nothing custom
		''' name are left out, since VB's = treats Nothing as equal to String.Empty. A repeated
		''' standard name keeps its last custom name.
		''' </summary>
		Public Shared Sub AddToCache(lst As FieldNameList)
			Dim lookup As New Dictionary(Of String, String)

			For Each fld As FieldName In lst
				If fld.CustomName = String.Empty Then
				Else
					lookup(fld.StandardName) = fld.CustomName
				End If
			Next
			Root.CoreManager.Value.Memory.Cache(CacheKeyFieldNameList) = lookup
		End Sub

	End Class
End Namespace
