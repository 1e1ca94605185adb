' Handles user certificate records, and DoDelete removes a user completely. DoDelete first
' resolves the user's GUID from the model, then reads the user name while the certificate row
' still exists. In one transaction it deletes the site association, org association and settings
' rows keyed by UserGUID, then the certificate row itself. After the commit it drops the user's
' session if a name was found. Three extra list action keys pick different display list classes
' for DoList.
Imports Unique.CoreBase.Root
Imports Unique.Utilities

Public Class UserCertificate
	Inherits DAOBase

	''' <summary>
	''' This field is shared by all instances and replaced each time Settings runs, which happens on
	''' every construction.
	''' </summary>
	Private Shared m_actionClass As Common.Actions.UserCertificate

	Public Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.UserCertificate

		Dim item As New DAOBaseHelper(m_actionClass, "User Certificate")
		item.SourceSchema = New Common.Schema.UserCertificate
		item.Displays.InsertUpdate = "UserCertificate.InsertUpdate"
		item.Displays.ListClass = New Common.Display.Keys.UserCertificate.DisplayList
		Return item
	End Function

	Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
		Dim userGuid As Guid = GetDeletedUserGuidFromModel(p_ModelState)
		' The name has to be read before the deletes. Its fallback loads the certificate row by
		' GUID, and that row is gone afterwards.
		Dim userName As String = GetUserName(userGuid, p_ModelState)

		' The connection manager starts a transaction when it is created, and all four deletes use
		' it. They only become permanent when CommitTransaction is reached; an exception from any
		' delete skips the commit.
		Using cnMgr As CoreBase.Root.DAOCore.IConnectionManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.BeginTransaction, Nothing)
			Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserSiteAssociation.DTOBasic)(cnMgr, Nothing)
				cmd.SearchGuidFieldName = "UserGUID"
				cmd.Delete(userGuid)
			End Using

			Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserOrgAssociation.DTOBasic)(cnMgr, Nothing)
				cmd.SearchGuidFieldName = "UserGUID"
				cmd.Delete(userGuid)
			End Using

			Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of DTO.Table.UserSettings.DTOBasic)(cnMgr, Nothing)
				cmd.SearchGuidFieldName = "UserGUID"
				cmd.Delete(userGuid)
			End Using

			' Rows that point at the user through UserGUID are removed first. The certificate row
			' goes last and is deleted by its own GUID.
			Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteSingle(Of DTO.Table.UserCertificate.DTOBasic)(cnMgr, Nothing)
				cmd.Delete(userGuid)
			End Using

			cnMgr.CommitTransaction()
		End Using

		' The session is removed only after the commit. When no DataSet was supplied and no stored
		' record was found, the name is empty and this step is skipped.
		If Not String.IsNullOrEmpty(userName) Then
			' if we have the user name from the passed in data then delete the session (it has to change 
			' for the change to be made
			CoreManager.Value.Memory.Session.RemoveSession(userName)
		End If
	End Sub

	''' <summary>
	''' An explicit GUID entry in the model wins. Otherwise the first row of the supplied DataSet is
	''' used. Both an empty DataSet and an empty GUID raise an ApplicationException.
	''' </summary>
	Private Function GetDeletedUserGuidFromModel(ByVal p_modelState As ModelState) As Guid
		Dim DeletedUserGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		If DeletedUserGuid <> Guid.Empty Then
			Return DeletedUserGuid
		Else
			Dim userDataSet As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
			If Not ADOMod.IsDatasetWithRows(userDataSet) Then
				Throw New ApplicationException("Unable to delete user.  No valid information was provided to identify the user to delete.")
			End If
			' The Original version is read because a row marked as deleted in ADO.NET only exposes
			' its original values; reading the current version would fail.
			DeletedUserGuid = GuidHelper.ObjectToGuid(userDataSet.Tables(0).Rows(0).Item("GUID", DataRowVersion.Original))
			If DeletedUserGuid = Guid.Empty Then
				Throw New ApplicationException("Unable to delete user.  The information that was provided to identify the user was invalid.")
			End If
			Return DeletedUserGuid
		End If
	End Function

	Private Function GetUserName(ByVal userGuid As Guid, ByVal p_modelState As ModelState) As String
		Dim returnValue As String
		Dim userDataSet As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		If ADOMod.IsDatasetWithRows(userDataSet) Then
			returnValue = StringManip.ObjectToString(userDataSet.Tables(0).Rows(0).Item(Common.Schema.UserCertificate.Fields.UserName.ToString, DataRowVersion.Original))
			Return returnValue
		Else
			' This runs only when the caller sent no DataSet. If no certificate row matches the
			' GUID, the method falls through and returns an empty string.
			Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.UserCertificate.DTOBasic)
				Dim user As DTO.Table.UserCertificate.DTOBasic = cmd.TryLoadDataByGuid(userGuid)
				If user IsNot Nothing Then
					Return user.UserName
				End If
			End Using
			Return String.Empty
		End If
	End Function

	Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
		Select Case p_modelState.ActionKey
			Case "UserCertificate.LIST.WithProfile"
				Do_UserCertProfileList(p_modelState)
			Case "UserCertificate.LIST.WithSite"
				Do_UserCertSiteList(p_modelState)
			Case "UserCertificate.LIST.WithSiteAndProfile"
				Do_UserCertSiteAndProfileList(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	Private Sub Do_UserCertProfileList(p_modelState As ModelState)
		DoList(p_modelState, New Common.Display.Keys.UserCertificate.DisplayListByProfile, True)
	End Sub

	Private Sub Do_UserCertSiteList(p_modelState As ModelState)
		DoList(p_modelState, New Common.Display.Keys.UserCertificate.DisplayListBySite, True)
	End Sub

	Private Sub Do_UserCertSiteAndProfileList(p_modelState As ModelState)
		DoList(p_modelState, New Common.Display.Keys.UserCertificate.DisplayListBySiteAndProfile, True)
	End Sub
End Class
