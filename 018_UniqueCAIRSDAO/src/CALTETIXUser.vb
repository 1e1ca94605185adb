' Sets up the data-access object for CALTETIX users. A shared Settings function supplies the
' helper, with schema rules turned on, to the base constructor. ManageCustomActionKey serves three
' extra list keys by calling DoList with a different display class for each, and passes all other
' keys to the base class.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display

''' <summary>
''' DAO for CALTETIX users. It adds three list actions over users and their addresses.
''' </summary>
Public Class CALTETIXUser
	Inherits DAOBase

#Region "Static Members"
	''' <summary>
	''' Replaced by Settings each time a new instance is constructed.
	''' </summary>
	Private Shared m_actionClass As CAIRS.Common.Actions.CALTETIXUser
#End Region

#Region "Constructors"

	Public Sub New()
		MyBase.New(Settings())

	End Sub

#End Region

#Region "Shared Methods"

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New CAIRS.Common.Actions.CALTETIXUser()
		Dim helper = New DAOBaseHelper(m_actionClass, "CALTETIX User")
		Dim schema = New CAIRS.Common.Schema.CALTETIXUser()
		helper.SourceSchema = schema

		' Of the CALTETIX DAOs in this group, only this one loads the schema rule set.
		helper.LoadSchemaRuleSet = True

		helper.Displays.InsertUpdate = "CALTETIXUser.InsertUpdate"
		helper.Displays.ListClass = New Display.Keys.CALTETIXUser.DisplayList
		' This is a literal column name string, so it must match the schema column exactly.
		helper.TrackChangesPrimaryField = "CALTETIX_User_Domain_Name"

		Return helper
	End Function

#End Region

#Region "Custom Overrides"
	Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
		' The address-association list and the address list each use their own display class,
		' while "RelatedUsers" reuses the default user list display.
		Select Case p_modelState.ActionKey
			Case "CALTETIXUser.LIST.UserAddressAssoc"
				DoList(p_modelState, New Display.Keys.CALTETIXUserAddressAssocView.DisplayList, True)
			Case "CALTETIXUser.LIST.UserAddress"
                   DoList(p_modelState, New Display.Keys.CALTETIXUserAddresses.DisplayList, True)
               Case "CALTETIXUser.LIST.RelatedUsers"
                   DoList(p_modelState, New Display.Keys.CALTETIXUser.DisplayList, True)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

#End Region

End Class
