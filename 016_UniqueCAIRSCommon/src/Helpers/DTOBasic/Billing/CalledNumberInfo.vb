' Describes a billed directory number and the button it appears on. CalledNumberDirectoryInfo
' carries the number with its billed-assignment, number-plan-listing and site GUIDs.
' CalledNumberAppearanceInfo pairs one of those with a button number and primary-listing flag, and
' passes its number, type and GUID properties through to that DirectoryInfo. Reads before any set
' return empty defaults, and the first set creates the DirectoryInfo. Both classes expose Value as
' their ToString text.
Imports Unique.DTO.Table

Namespace Helpers.DTOBasic.Billing
	<Serializable()>
	Public Class CalledNumberDirectoryInfo
		Public DirectoryNumber As String
		Private m_billedAssignmentGuid As Guid
		Property BilledAssignmentGuid As Guid
			Get
				Return m_billedAssignmentGuid
			End Get
			Set(ByVal value As Guid)
				m_billedAssignmentGuid = value
			End Set
		End Property

		''' <summary>
		''' Defaults to TelecomDirectory, the same value the appearance wrapper reports when it has
		''' no DirectoryInfo.
		''' </summary>
		Public Property ItemType As BilledAssignment.ItemType = BilledAssignment.ItemType.TelecomDirectory

		Public NumberPlanListingGuid As Guid
		Public SiteGuid As Guid

		''' <summary>
		''' Treats Nothing, empty and whitespace-only numbers alike as blank; the Trim check runs
		''' only after the null check, so it never calls Trim on Nothing.
		''' </summary>
		Public Function IsNumberBlank() As Boolean
			If String.IsNullOrEmpty(DirectoryNumber) Then
				Return True
			ElseIf String.IsNullOrEmpty(DirectoryNumber.Trim) Then
				Return True
			Else
				Return False
			End If
		End Function

		Public ReadOnly Property Value As String
			Get
				Return ToString()
			End Get
		End Property

		Public Overrides Function ToString() As String
			Return DirectoryNumber
		End Function

	End Class

	<Serializable()>
	Public Class CalledNumberAppearanceInfo
		Implements IComparable(Of CalledNumberAppearanceInfo)

		Property DirectoryInfo As CalledNumberDirectoryInfo
		Public ButtonNumber As Integer
		Public IsPrimaryListing As Boolean

		Public ReadOnly Property Value As String
			Get
				Return ToString()
			End Get
		End Property

		Public Overrides Function ToString() As String
			If DirectoryInfo Is Nothing Then
				Return String.Empty
			Else
				' Formats as button then number, so button 3 with number 5551234 gives "3 -
				' 5551234".
				Return ButtonNumber.ToString & " - " & DirectoryInfo.DirectoryNumber
			End If
		End Function

		''' <summary>
		''' Every setter below calls this first, so assigning a single field on a new appearance
		''' builds the DirectoryInfo instead of writing through Nothing.
		''' </summary>
		Private Sub CreateDirectoryInfoIfMissing()
			If DirectoryInfo Is Nothing Then
				DirectoryInfo = New CalledNumberDirectoryInfo
			End If
		End Sub

		Public Property DirectoryNumber As String
			Get
				If DirectoryInfo Is Nothing Then Return String.Empty
				Return DirectoryInfo.DirectoryNumber
			End Get
			Set(ByVal value As String)
				CreateDirectoryInfoIfMissing()
				DirectoryInfo.DirectoryNumber = value
			End Set
		End Property

		Public Property ItemType As BilledAssignment.ItemType
			Get
				If DirectoryInfo Is Nothing Then Return UNIQUE.DTO.Table.BilledAssignment.ItemType.TelecomDirectory
				Return DirectoryInfo.ItemType
			End Get
			Set(ByVal value As BilledAssignment.ItemType)
				CreateDirectoryInfoIfMissing()
				DirectoryInfo.ItemType = value
			End Set
		End Property

		Public Property NumberPlanListingGuid As Guid
			Get
				If DirectoryInfo Is Nothing Then Return Guid.Empty
				Return DirectoryInfo.NumberPlanListingGuid
			End Get
			Set(ByVal value As Guid)
				CreateDirectoryInfoIfMissing()
				DirectoryInfo.NumberPlanListingGuid = value
			End Set
		End Property

		Public Property BilledAssignmentGUID As Guid
			Get
				If DirectoryInfo Is Nothing Then Return Guid.Empty
				Return DirectoryInfo.BilledAssignmentGuid
			End Get
			Set(ByVal value As Guid)
				CreateDirectoryInfoIfMissing()
				DirectoryInfo.BilledAssignmentGuid = value
			End Set
		End Property

		''' <summary>
		''' Orders ascending by ButtonNumber only; with this at 2 and other at 5 it returns -1, and
		''' equal buttons compare as 0 whatever their directory numbers.
		''' </summary>
		Public Function CompareTo(ByVal other As CalledNumberAppearanceInfo) As Integer Implements IComparable(Of CalledNumberAppearanceInfo).CompareTo
			If other.ButtonNumber > ButtonNumber Then
				Return -1
			ElseIf other.ButtonNumber < ButtonNumber Then
				Return 1
			Else
				Return 0
			End If
		End Function
	End Class
End Namespace
