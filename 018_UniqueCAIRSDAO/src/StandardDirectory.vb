' Provides data access for Standard Directory records on top of DAOBase, which receives a helper
' built by the shared Settings function. Five custom list action keys are routed to their own
' display list classes, and every other key goes to the base class. Inserts resolve number values
' in the model state before the base insert runs. Deletes find the record GUID and hand the whole
' deletion to a separate delete manager.
Option Strict On

Imports Unique.Utilities
Imports Unique.Framework

Public Class StandardDirectory
	Inherits DAOBase

	Private Shared m_actionClass As Common.Actions.StandardDirectory

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Runs inside MyBase.New, before the instance exists, and replaces the shared m_actionClass
	''' each time an instance is built.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.StandardDirectory()
		Dim helper As New DAOBaseHelper(m_actionClass, "Standard Directory")
		helper.SourceSchema = New Common.Schema.StandardDirectory
		helper.Displays.InsertUpdate = "StandardDirectory.InsertUpdate"
		helper.Displays.ListClass = New Common.Display.Keys.StandardDirectory.DisplayList
		helper.AssignmentGUIDFieldName = Common.Schema.Assignment.Fields.StandardDirectoryGUID.ToString
		Return helper
	End Function

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
		' Each matched key passes True as the third DoList argument.
		Select Case p_modelState.ActionKey
			Case "StandardDirectory.LIST.RelatedSet"
				DoList(p_modelState, New Common.Display.Keys.StandardDirectory.DisplayListRelatedSet, True)
			Case "StandardDirectory.LIST.CiscoSet"
				DoList(p_modelState, New Common.Display.Keys.StandardDirectory.DisplayListCiscoSet, True)
			Case "StandardDirectory.LIST.CiscoClassic"
				DoList(p_modelState, New Common.Display.Keys.StandardDirectory.DisplayListCiscoClassic, True)
			Case "StandardDirectory.LIST.CaltetixSet"
				DoList(p_modelState, New Common.Display.Keys.StandardDirectory.DisplayListCaltetixSet, True)
			Case "StandardDirectory.LIST.PhoneBook"
				DoList(p_modelState, New Common.Display.Keys.StandardDirectory.DisplayListPhoneBook, True)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
		Dim resolutionManager As New Unique.Framework.StandardDirectory.NumberResolutionManager
		' Must run before MyBase.DoInsert so the base insert stores the updated values.
		resolutionManager.UpdateAndResolveValues(p_modelState)
		MyBase.DoInsert(p_modelState)
	End Sub

	Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
		Dim standardDirectoryGuid As Guid = ResolveStandardDirectoryGuid(p_ModelState)
		' MyBase.DoDelete is not called, so TryDeleteFull performs the entire delete.
		Unique.Framework.StandardDirectory.Data.StandardDirectoryDeleteManager.TryDeleteFull(standardDirectoryGuid, m_UserPrivs.CoreUser, True, True)
	End Sub

	Private Function ResolveStandardDirectoryGuid(ByVal p_modelState As Unique.Utilities.ModelState) As Guid
		Dim standardDirectoryGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		If (standardDirectoryGuid <> Guid.Empty) Then
			Return standardDirectoryGuid
		End If

		' Reached only when the hash table has no usable GUID. Reads the Original version of the
		' first row, which is the value before any edits, and throws if that is also empty.
		Dim dt As DataTable = ModelStateUtil.GetDataTableFromModelState(p_modelState)

		standardDirectoryGuid = GuidHelper.ObjectToGuid(dt.Rows(0)("GUID", DataRowVersion.Original))

		If (standardDirectoryGuid = Guid.Empty) Then
			Throw New ApplicationException("Cannot resolve Standard Directory record reference.")
		End If

		Return standardDirectoryGuid
	End Function

End Class
