Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Utility
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Imports Unique.Utilities.ConvHelper
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Menu listing billing runs. It adds a Billing Summary view that totals allotted and billed
''' amounts, and a Run Cost Transfer action.
''' </summary>
Public Class FrmBillingRunMenu
    Inherits CAIRSMenuSummaryTreeForm
    Private Class ViewKeys
        ''' <summary>
        ''' This string is both the view list entry and the value compared with m_lastViewLoaded, so
        ''' the two must stay identical.
        ''' </summary>
        Public Const BillingSummary As String = "Billing Summary"
    End Class

#Region "Initialization"
    Public Shared ReadOnly Property RelatedMenuKey() As String
        Get
            Return "keyBillingRun"
        End Get
    End Property

    Private Shared Function GetSettings() As MenuListHelper
        Dim helper As New MenuListHelper(New BillingRun)

        'Set banner image for menu
        helper.BannerImage = My.Resources.Images.Billing_24
        helper.Caption = "Billing Run"

        'Setting the image list.
        Dim imageList As New ImageList
        imageList.TransparentColor = Drawing.Color.Transparent
        ' Icons 
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)

        helper.ImageList = imageList
        'Set Icons
        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.Delete.ImageIndex = 1

        '======== ADD CUSTOM ACTION ========
        Dim newActionGroup As UniqueActionSet = New UniqueActionSet(mc_ActionCostTransfer, Nothing, Nothing, Nothing, Nothing, Nothing)

        newActionGroup.CustomCaption = mc_ActionCostTransfer

        helper.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(newActionGroup, 0))
        ' ===================================


        helper.IncludeSimpleView = True

        'Setting to true will prevent summary view in the Portfolio Analysis Menu if the view is added.
        helper.ShowAllViews = True
        helper.ViewList.Add(ViewKeys.BillingSummary)


        Return helper
    End Function

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Cost Transfer"
    Private Const mc_ActionCostTransfer As String = "Run Cost Transfer"

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
        Select Case actionSet.CustomCaption
            Case mc_ActionCostTransfer
                RunCostTransfer()
            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select
    End Sub

    'Occurs when the cost transfer menu item is selected.
    Private Sub RunCostTransfer()
        ' The cost transfer form gets this menu's callback, display option and delete pointer, the
        ' same inputs as the edit forms opened from here.
        BillingRunCreationHelper.ShowCostTransfer(AddressOf Me.CallBack, DisplayOptionForForm, ExecuteDeleteAddressPointer)
    End Sub

#End Region

#Region "New Records"
    'Manual saying we can never ad a new billing choice.
    Public Overrides ReadOnly Property AddSupported As Boolean
        Get
            ' This menu does not offer adding a billing run; the cost transfer action is the
            ' creation path shown here.
            Return False
        End Get
    End Property

    'Manual saying you can never delete a new billing choice.
    Public Overrides ReadOnly Property DeleteSupported As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmBillingRunMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

#End Region

#Region "setting method for the class actions associated wtih this window."
    ''' <summary>
    ''' Registers the action classes behind this window under their captions, including the
    ''' finalize, adjust rate and billing administrator actions used by FrmBillingRunMain.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim result_ As New ActionSecurityGroup(New BillingRun)
        result_.AddActionClass(New Unique.CAIRS.Common.Actions.BillingPeriod, "Standard Actions")
        result_.AddActionClass(New BillingRunFinalize, "Finalize")
        result_.AddActionClass(New BillingRunAdjustRate, "Adjust Rate")
        result_.AddActionClass(New BillingAdministrator, "Billing Administrator")
        Return result_
    End Function

#End Region

#Region "Load Grid Data"

    'Logic that determines our list action based on the user's custom view selection.
    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        'If no view is selected or if the current view selected is the basic view then use the view that has been passed in.
        If String.IsNullOrEmpty(MyBase.m_lastViewLoaded) OrElse MyBase.m_lastViewLoaded = SimpleListKey Then
            Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
        ElseIf MyBase.m_lastViewLoaded = ViewKeys.BillingSummary Then
            Return "BillingRun.LIST.BillingSummaryMenu"
        Else
            ' Any view added to ViewList needs a branch here, or loading it throws.
            Throw New System.NotImplementedException("List action not implemented for summary list, " & MyBase.m_lastViewLoaded)
        End If
    End Function
    'Let the system know the current list action.
    Public Overrides ReadOnly Property ListActionForDetail() As String
        Get
            ' Detail loading follows the same view choice as the grid, so summary rows resolve
            ' through the summary list action.
            Return CreateTreeController_DetermineListAction(MyBase.ListActionForDetail)
        End Get
    End Property

    'If we are grouping by the custom group used in the summary view, we return the group by field.
    'Otherwise we return the requested column.
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        ' In a summary view the grid's own group-by columns are returned in place of the requested
        ' name.
        If IsViewASummary(viewGroupName) Then
            Dim column As String = Me.grdPickList.GetGroupByColumnKeys
            Return column
        Else
            Return viewGroupName
        End If
    End Function

    'Sets the custom grouping if we are using the summary view.
    Protected Overrides Sub LoadTreeData_SetCustomGrouping(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController)
        'Only do this if this is a summary view load.
        If IsViewASummary(MyBase.m_lastViewLoaded) = False Then Exit Sub
        'Set grouping.
        Me.grdPickList.GroupByBand = Nothing
        Me.grdPickList.AllowCustomGroupBy = True
    End Sub

    'Lets the system know we have a custom group by.
    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property

    'Sets the datatype to be dynamically determined.
    Protected Overrides Sub LoadTreeData_AddModelStateKeysForParentAndChildBand(ByVal customSearch As System.Collections.Generic.List(Of UniqueModelStateItem))
        ' Added before the base keys so summary columns get their data type from the results.
        customSearch.Add(UniqueModelStateItem.CreateForConstant("Summary_DynamicallyDetermineDataType", True))

        MyBase.LoadTreeData_AddModelStateKeysForParentAndChildBand(customSearch)
    End Sub

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        Dim field_ = String.Empty

        If Me.m_lastViewLoaded = ViewKeys.BillingSummary Then
            Dim brs_ As New View.BillingRunSummaryMenu
            ' For the Billing Summary view the value becomes "SUM(a) AS a,SUM(b) AS b" for the
            ' allotted and billed columns. Other views leave it empty and add no key.
            field_ += CreateSqlSum(brs_.Fn(View.BillingRunSummaryMenu.Fields.AllottedAmount_sum))
            field_ += ","
            field_ += CreateSqlSum(brs_.Fn(View.BillingRunSummaryMenu.Fields.TotalBilled_sum))
        End If

        If String.IsNullOrEmpty(field_) = False Then
            customSearch.Add(UniqueModelStateItem.CreateForConstant("Summary_SelectAddToAggregate", field_))
        End If
    End Sub

    Private Function CreateSqlSum(ByVal fieldName As String) As String
        ' The alias repeats the column name, so "SUM(TotalBilled_sum) AS TotalBilled_sum" keeps
        ' the column's name in the aggregate result.
        Return String.Format("SUM({0}) AS {1}", fieldName, fieldName)
    End Function


    'Returns false which will remove the basic view from the menu.
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            ' The basic view is hidden from the menu, though an empty or simple view still falls
            ' back to the base list action.
            Return False
        End Get
    End Property

    'So we can setup the metadata for any custom fields added
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
        Get
            ' Metadata comes from the BillingPeriodRun schema, while the menu itself is built on
            ' BillingRun.
            Return New BillingPeriodRun
        End Get
    End Property
#End Region

End Class
