' Shows billed inventory detail records in a read-only menu list that can be grouped by fiscal
' year and month or by the default custom group-by view. The shared Settings gives the base its
' banner, caption and views before the instance exists. The constructor then keeps its own action
' object and display list, and that list's display key is added to the tree load search and to the
' first child band's parent-row search.
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports SchemaView = Unique.CAIRS.Common.Schema.View

Imports Unique.CAIRS.Common.Actions.QueueActions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CoreBase.ActionBase

''' <summary>
''' Summary of FrmBilledInventoryDetailSummaryMenu.
''' </summary>
Public Class FrmBilledInventoryDetailSummaryMenu

	Private WithEvents m_cairsGrid As GridControl
	Private m_myActions As Unique.CAIRS.Common.Actions.BilledInventoryDetail
	Private m_myDisplay As DisplayItemBase

	Public Sub New(e As NewCAIRSMenuFormEventArgs)
		MyBase.New(Settings(e), e)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		m_myActions = GetActionClass()
		m_myDisplay = m_myActions.DisplayList
		m_cairsGrid = grdPickList
	End Sub

	Private Sub New()
		' needed so designer view will work.
		MyBase.New(Nothing, Nothing)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Class CustomViewKeys

		''' <summary>
		''' Used both as a view list entry in Settings and as the match in ViewGroupRelatedColumn,
		''' so the two must stay equal.
		''' </summary>
		Public Const FiscalYearAndMonth As String = "Fiscal Year And Month"

	End Class

    Private Shared Function Settings(e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        Dim helper As CAIRSMenuListForm.MenuListHelper
        helper = New CAIRSMenuListForm.MenuListHelper(GetActionClass())

        With helper
            .BannerImage = My.Resources.Images.Bill_Inventory_24
            .Caption = "Billed Inventory"
            .ViewList.Add(CustomViewKeys.FiscalYearAndMonth)
            .ViewList.Add(mc_DefaultCustomGroupByViewName)
        End With
        Return helper
    End Function

	Private Shared Function GetActionClass() As Unique.CAIRS.Common.Actions.BilledInventoryDetail
		Return New Unique.CAIRS.Common.Actions.BilledInventoryDetail
	End Function

	Public Shared Function RelatedActions() As IActionSecurityGroup

		Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(GetActionClass)

	End Function

	Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
		DisplayMessage.ShowMessage("Can not edit individual records from this form", , "Editing not allowed")
	End Sub

	Protected Overrides ReadOnly Property HasCustomGroupByView As Boolean
		Get
			Return True
		End Get
	End Property
    ''' <summary>
    ''' Builds the same constant item for both the tree load and the child band search, keyed
    ''' Core.DisplayKey with this form's display key.
    ''' </summary>
    Private Function DisplayKeyForModelState() As UniqueModelStateItem
        Return UniqueModelStateItem.CreateForConstant("Core.DisplayKey", m_myDisplay.DisplayKey)
    End Function
    Protected Overrides Sub LoadTreeData_AddModelStateKeys(customSearch As System.Collections.Generic.List(Of UniqueModelStateItem))

        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        customSearch.Add(DisplayKeyForModelState)
    End Sub
    Protected Overrides Sub CreateTreeControllerChildBands(treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)

        MyBase.CreateTreeControllerChildBands(treeController)
        ' The child band list is only read when a child band exists, and only the first child band
        ' gets the display key.
        If treeController.PrimaryBand.HasChildBand Then
            treeController.PrimaryBand.ChildBandList(0).ParentRowSearchColumns.Add(DisplayKeyForModelState)
        End If
    End Sub

	Public Overrides Function ViewGroupRelatedColumn(viewGroupName As String) As String

		' Example: Fiscal Year And Month returns the Fn results for Fiscal_Year and Fiscal_Month
		' joined by a comma, and any other name goes to the base.
		If viewGroupName = CustomViewKeys.FiscalYearAndMonth Then
			Dim ref As SchemaView.BilledInventoryDetail
			ref = m_myActions.DisplayList.SchemaRef
			Return ref.Fn(SchemaView.BilledInventoryDetail.Fields.Fiscal_Year) & "," & ref.Fn(SchemaView.BilledInventoryDetail.Fields.Fiscal_Month)
		Else
			Return MyBase.ViewGroupRelatedColumn(viewGroupName)
		End If

	End Function

	Public Overrides ReadOnly Property IncludeBasicView As Boolean
		Get
			Return False
		End Get
	End Property

End Class
