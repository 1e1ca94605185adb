' Provides data access for TCO organization association records. The constructor hands the base
' class a settings helper built by GetSettings. ManageCustomActionKey sends one insert-begin
' action key to DoInsertBegin and passes every other key to the base handler.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Actions
Public Class OrgTCOAssoc
	Inherits DAOBase

#Region " Constructor "
	Public Sub New()
		MyBase.New(OrgTCOAssoc.GetSettings)
	End Sub
#End Region

#Region " Setting "
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Setup Display settings
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Private Shared Function GetSettings() As DAOBaseHelper
		' Every construction builds a fresh helper and action object. Rows are sorted by
		' organization GUID and edited through the association's insert/update display.
		Dim dbh As New DAOBaseHelper(New Common.Actions.OrgTCOAssoc(), "TCO Organization")

		dbh.PrimarySortField = Common.Schema.OrgTCOAssoc.Fields.OrgGUID.ToString()
		dbh.SourceSchema = New Common.Schema.OrgTCOAssoc()
		dbh.Displays.InsertUpdate = Common.Display.Keys.OrgTCOAssoc.InsertUpdate

		Return dbh
	End Function
#End Region

#Region " Custom Action Keys "
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Catches custom keys of the DAO
	''' </summary>
	''' <param name="p_modelState"></param>
	''' -----------------------------------------------------------------------------
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
		Select Case p_modelState.ActionKey
			' This key carries the BillingAccountOrgAssoc prefix rather than this class's name, so
			' only requests sent with exactly that string reach DoInsertBegin.
			Case "BillingAccountOrgAssoc.INSERT.BEGIN"
				DoInsertBegin(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)

		End Select

	End Sub
#End Region

End Class
