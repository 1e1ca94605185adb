' Lists unofficial bill summaries by number in a read-only menu whose views group by billing
' period, account name, bill type, bill send method or the default custom group-by view. Settings
' stores its action object in a shared field before handing it to the base. ViewGroupRelatedColumn
' later reads that same field to turn the Billing Period view into its three grouping columns.
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports SchemaView = Unique.CAIRS.Common.Schema.View

Imports Unique.CAIRS.Common.Actions.QueueActions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CoreBase.ActionBase

''' <summary>
''' Summary of FrmUnofficialBillSummaryByNumberMenu.
''' </summary>
Public Class FrmUnofficialBillSummaryByNumberMenu

	Private Const mc_BillingPeriod As String = "Billing Period"
	''' <summary>
	''' Shared by every instance and replaced each time Settings runs, so all open forms read the
	''' action object from the latest public construction; the designer constructor never sets it.
	''' </summary>
	Private Shared m_actions As UnofficialBillSummaryByNumber

	Public Sub New(e As NewCAIRSMenuFormEventArgs)
		MyBase.New(Settings(), e)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub New()
		' needed so designer view will work.
		MyBase.New(Nothing, Nothing)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
		m_actions = New UnofficialBillSummaryByNumber
		Dim helper As CAIRSMenuListForm.MenuListHelper
		helper = New CAIRSMenuListForm.MenuListHelper(m_actions)

		With helper
			.BannerImage = My.Resources.Images.Summary_by_Num_24
			.Caption = My.Resources.Strings.UBTitle
			.ViewList.Add(mc_BillingPeriod)
			.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(SchemaView.UnofficialBillSummaryByNumber.Fields.AccountName))
			.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(SchemaView.UnofficialBillSummaryByNumber.Fields.BillType))
			.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(SchemaView.UnofficialBillSummaryByNumber.Fields.BillSendMethod))
			.ViewList.Add(mc_DefaultCustomGroupByViewName)
		End With
		Return helper
	End Function

	''' <summary>
	''' Overrides the whole edit step, so no edit form opens.
	''' </summary>
	Protected Overrides Sub EditSelectedRecord()
		DisplayMessage.Show("You can not edit detail records from here.", "Non Editable", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Public Overrides Function ViewGroupRelatedColumn(viewGroupName As String) As String
		' Billing Period returns the Fn results for Fiscal_Year, Bill_Sequence and
		' BillingCycleName joined by commas, while the field-based views and the default view go
		' to the base.
		If viewGroupName = mc_BillingPeriod Then
			Return m_actions.DisplayList.SchemaRef.Fn(SchemaView.UnofficialBillSummaryByNumber.Fields.Fiscal_Year) & "," & m_actions.DisplayList.SchemaRef.Fn(SchemaView.UnofficialBillSummaryByNumber.Fields.Bill_Sequence) & "," & m_actions.DisplayList.SchemaRef.Fn(SchemaView.UnofficialBillSummaryByNumber.Fields.BillingCycleName)

		Else
			Return MyBase.ViewGroupRelatedColumn(viewGroupName)
		End If
	End Function

	Protected Overrides ReadOnly Property HasCustomGroupByView As Boolean
		Get
			Return True
		End Get
	End Property


	Public Shared Function RelatedActions() As IActionSecurityGroup

        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.UnofficialBillSummaryByNumber)

    End Function

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
