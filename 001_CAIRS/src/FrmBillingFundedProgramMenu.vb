' Menu tree form that lists funded programs and starts their edit form and data import. Settings
' builds the list configuration: a default list grouped by account, an image list, an "Import
' Funding" custom action group and one extra named view. DoViewGrouping maps the selected view
' name to a list action. CreateNewEditForm opens FrmBillingFundedProgramMain with this form's
' callback and delete routine. DoAction_ProcessActionGroup catches the import key and hands it to
' ImportFundingHelper. RelatedActions puts the negative balance cost transfer action class into
' the funded program security group.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.UniqueForms
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.FormInterfaces
Imports Unique.DataFile
Imports Unique.CoreBase.Root
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.ControlUtilities
Imports Unique.Utilities
Imports Unique.DataFile.XLSX
Imports Unique.Framework.Constants
Imports Unique.Framework.SystemSetting
Imports CAIRS.ControlUtilities.Generic
Public Class FrmBillingFundedProgramMenu
	Inherits CAIRSMenuTreeForm

	''' <summary>
	''' Serves as both the view caption added in Settings and the name that DoViewGrouping compares
	''' against.
	''' </summary>
	Private Const mc_ViewBasicList As String = "Funded Program Information"

	Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		MyBase.New(Settings(), e)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call.

	End Sub

	''' <summary>
	''' Shared so the constructor can pass its result to MyBase.New before the instance is built.
	''' </summary>
	Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
		Dim ALSettings As CAIRSMenuListForm.MenuListHelper
		ALSettings = New CAIRSMenuListForm.MenuListHelper(New FundedProgram())
		With ALSettings
			' The by-account list is the default list action, and it is also the fallback in
			' DoViewGrouping.
			.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("FundedProgram.LIST.ByAccount", -1, Nothing)
			.BannerImage = My.Resources.Images.Accounts_24

			.Caption = "Funded Program"

			' The order of insertion sets the indexes: add is 0, delete is 1 and configure is 2.
			' The 2 passed with the import group below matches the configure image's index.
			Dim mc_ImageList As New System.Windows.Forms.ImageList
			mc_ImageList.TransparentColor = System.Drawing.Color.Transparent
			mc_ImageList.Images.Add("add", My.Resources.Images.Accounts_Add_16)
			mc_ImageList.Images.Add("delete", My.Resources.Images.Accounts_Delete_16)
			mc_ImageList.Images.Add("configure", My.Resources.Images.Accounts_16)
			.ImageList = mc_ImageList

			.ActionItems.InsertBegin.ImageIndex = 0
			.ActionItems.Delete.ImageIndex = 1

			' This key string must match the Case in DoAction_ProcessActionGroup, or the import
			' falls through to the base handler.
			Dim actionImportData As UniqueActionSet = New UniqueActionSet("FundedProgram.INSERT.ImportFundedProgramData", Nothing, Nothing, Nothing, Nothing, "Import Funding")
			.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(actionImportData, 2))

			.ShowAllViews = True
			.IncludeSimpleView = True
			.ViewList.Add(mc_ViewBasicList)
		End With

		Return ALSettings
	End Function

	Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
		' Only the "Funded Program Information" view loads the ungrouped FundedProgram.LIST. Any
		' other name loads the by-account list.
		Select Case columnName
			Case mc_ViewBasicList
				InitForm("FundedProgram.LIST")
			Case Else
				InitForm("FundedProgram.LIST.ByAccount")
		End Select
	End Sub

	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		' The menu's own callback and ExecuteDeleteRecord are passed in, so edits and deletes made
		' in the edit form run through this menu.
		Return New FrmBillingFundedProgramMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
	End Function

	Public Overrides Sub DeleteSelectedRecord()
		MyBase.DeleteSelectedRecord()
	End Sub

	Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

		Dim sg As New ActionSecurityGroup(New FundedProgram())
		sg.AddActionClass(New BillingFundedProgramUnderfundedCostTransfer(), "Negative Balance Cost Transfer")

		Return sg
	End Function

	Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
		Select Case actionSet.ListActionKey
			' Runs the file import from the client through ImportFundingHelper instead of the base
			' action processing.
			Case "FundedProgram.INSERT.ImportFundedProgramData"
				ImportFundingHelper.UserImportFunding()
			Case Else
				MyBase.DoAction_ProcessActionGroup(actionSet)
		End Select
	End Sub

	Public Overrides ReadOnly Property IncludeBasicView As Boolean
		Get
			' Returns False even though Settings enables IncludeSimpleView and ShowAllViews.
			Return False
		End Get
	End Property

End Class
