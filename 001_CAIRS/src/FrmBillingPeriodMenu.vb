' Menu tree form for billing periods. It sets the banner, caption and action icons and decides
' which form opens for new and for existing records. Existing records open in
' FrmBillingPeriodMain, while new records go through BillingPeriodCreationHelper instead of a
' blank edit form. Both paths receive the same callback, display option and delete delegate.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CoreBase
Imports Unique.Framework.Security
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common
Public Class FrmBillingPeriodMenu
	Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)
        InitializeComponent()

    End Sub

	''' <summary>
	''' Shared because it is called inside the MyBase.New arguments. Image indexes follow the order
	''' of insertion, so 0 is the add icon and 1 the delete icon.
	''' </summary>
	Private Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
		Dim m As New CAIRSMenuListForm.MenuListHelper(New Common.Actions.BillingPeriod)
		m.BannerImage = My.Resources.Images.Billing_24
		m.Caption = "Billing Period"

		Dim img As New ImageList
		img.TransparentColor = Color.Transparent
		img.Images.Add("add", My.Resources.Images.Add16)
		img.Images.Add("delete", My.Resources.Images.delete_16)
		m.ImageList = img

		m.ActionItems.InsertBegin.ImageIndex = 0
		m.ActionItems.Delete.ImageIndex = 1
		Return m
	End Function

	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		Return New FrmBillingPeriodMain(AddressOf Callback, DisplayOptionForForm, ExecuteDeleteAddressPointer)
	End Function

	Protected Overrides Sub CreateNewRecord()
		BillingPeriodCreationHelper.ShowNew(AddressOf Callback, DisplayOptionForForm, ExecuteDeleteAddressPointer)
	End Sub

	''' <summary>
	''' Returns False to opt out of the common form display options.
	''' </summary>
	Protected Overrides ReadOnly Property UseCommonFormDisplayOptions() As Boolean
		Get
			Return False
		End Get
	End Property

	''' <summary>
	''' Puts the billing run actions, labelled "Standard Actions", into the billing period's
	''' security group.
	''' </summary>
	Public Shared Function RelatedActions() As Utilities.Menu.IActionSecurityGroup
		Dim sg As New Common.Actions.ActionSecurityGroup(New Common.Actions.BillingPeriod)
		sg.AddActionClass(New Common.Actions.BillingRun, "Standard Actions")
		Return sg
	End Function

	Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
		Get
			Return New BillingPeriod()
		End Get
	End Property

	Public Shared ReadOnly Property RelatedMenuKey() As String
		Get
			Return "keyBillingPeriod"
		End Get
	End Property


End Class
