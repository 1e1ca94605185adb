' Lists vendor invoice charge summaries as a tree, with a simple view, two preset group-by views
' and a custom group-by view; add and delete are reported as unsupported. The last loaded view
' name drives the rest of the form. From it the form picks the list action, the group-by columns,
' and the SUM aggregates sent as model-state items when tree data loads. ResolveColumnsForView
' maps that view to flags for AddExtraSummary. AddExtraSummary builds either a comma-separated
' group-by column list or a list of SUM expressions over the cost columns. Editing opens the
' vendor invoice form only for rows that carry a non-empty invoice key.
Imports VendorInvoiceAllChargeSummaryFields = Unique.CAIRS.Common.Schema.View.VendorInvoiceAllChargeSummary.Fields

Public Class FrmVendorInvoiceAllChargeSummaryMenu
    Inherits CAIRSMenuSummaryTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)
        'This call is required by the designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        ' The list and summary list actions use the same action key, so every view reads from the
        ' same summary list.
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.VendorInvoice)

        settings.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("VendorInvoice.LIST.VendorInvoiceAllChargeSummary", -1, Nothing)
        settings.ActionItems.SummaryList = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("VendorInvoice.LIST.VendorInvoiceAllChargeSummary", -1, Nothing)

        settings.BannerImage = My.Resources.Images.Billing_24
        settings.Caption = "Vendor Invoice Charge Summary"

        ' The add image is added first and the delete image second, which is why InsertBegin uses
        ' index 0 and Delete uses index 1 below.
        Dim list As New ImageList
        list.TransparentColor = System.Drawing.Color.Transparent
        list.Images.Add("add", My.Resources.Images.Add16)
        list.Images.Add("delete", My.Resources.Images.delete_16)
        settings.ImageList = list
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        settings.IncludeSimpleView = True

        settings.ShowAllViews = True

        ' These captions are compared as plain strings with the ViewKeys constants, so the two
        ' must be changed together.
        settings.ViewList.Add("Account and Vendor")
        settings.ViewList.Add("Account and Vendor By Billing Period")
        settings.ViewList.Add(mc_DefaultCustomGroupByViewName)

        Return settings
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As ControlUtilities.Generic.UniqueActionSet)
        Dim name As String = actionSet.CustomCaption
        MyBase.DoAction_ProcessActionGroup(actionSet)
    End Sub

    Public Overrides ReadOnly Property AddSupported() As Boolean
        Get
            Return False
        End Get
    End Property


    Public Overrides ReadOnly Property DeleteSupported() As Boolean
        Get
            Return False
        End Get
    End Property


    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form receives this menu's callback, its display option and its delete routine,
        ' so work done in the edit form is reported back here.
        Return New FrmVendorInvoiceMain(AddressOf Me.CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionTasks As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.VendorInvoice)
        Return actionTasks
    End Function

    Private Class ViewKeys
        Public Const AccountAndVendor As String = "Account and Vendor"
        Public Const AccountAndVendorByBillingPeriod As String = "Account and Vendor By Billing Period"
    End Class

    ''' <summary>
    ''' The simple view, or no view loaded yet, falls back to the base action. The three group-by
    ''' views all return the summary list action. Any other view name throws, so a view added to
    ''' ViewList needs its own branch here.
    ''' </summary>
    Protected Overrides Function CreateTreeController_DetermineListAction(listActionKey As String) As String
        If String.IsNullOrEmpty(m_lastViewLoaded) OrElse m_lastViewLoaded = Me.SimpleListKey Then
            'Run the default code
            Return MyBase.CreateTreeController_DetermineListAction(listActionKey)

        ElseIf m_lastViewLoaded = ViewKeys.AccountAndVendor Then
            Return "VendorInvoice.LIST.VendorInvoiceAllChargeSummary"

        ElseIf m_lastViewLoaded = ViewKeys.AccountAndVendorByBillingPeriod Then
            Return "VendorInvoice.LIST.VendorInvoiceAllChargeSummary"

        ElseIf m_lastViewLoaded = MyBase.CustomGroupByViewName Then
            Return "VendorInvoice.LIST.VendorInvoiceAllChargeSummary"

        Else
            Throw New NotImplementedException("List action not implemented for summary list, " & m_lastViewLoaded)
        End If
    End Function

    Public Overrides ReadOnly Property ListActionForDetail() As String
        Get
            'View was selected; go back to the vendor invoice summary with same view
            Return CreateTreeController_DetermineListAction(MyBase.ListActionForDetail)
        End Get
    End Property

    ''' <summary>
    ''' In the custom group-by view the user picks the columns, so the grid's own group-by keys are
    ''' returned. The preset views return fixed columns instead. A view that is not a summary is
    ''' returned under its own name.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(viewGroupName As String) As String
        If IsViewASummary(viewGroupName) Then
            If m_lastViewLoaded = mc_DefaultCustomGroupByViewName Then
                Return grdPickList.GetGroupByColumnKeys
            Else
                Return ResolveColumnsForView(True)
            End If
        Else
            Return viewGroupName
        End If

    End Function

    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub LoadTreeData_AddModelStateKeysForParentAndChildBand(customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        'summary layout and data
        customSearch.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("Summary_DynamicallyDetermineDataType", True))
        ' The dynamic data type flag is added before the base keys are appended.
        MyBase.LoadTreeData_AddModelStateKeysForParentAndChildBand(customSearch)
    End Sub

    Protected Overrides Sub EditSelectedRecord()
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = TreeControllerForForm.ActiveRow
        If Not Me(row) Then
            MessageBox.Show("Summary rows are not editable.")
        Else
            ' An empty GUID means the row has no invoice behind it, so the edit form is not
            ' opened.
            Dim invoiceGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(SelectedPrimaryKeyValueInRow(row))
            If invoiceGuid = Guid.Empty Then
                MessageBox.Show("This row is not associated with an invoice.")
            Else
                MyBase.EditSelectedRecord()
            End If
        End If
    End Sub

    ''' <summary>
    ''' isGroupBy True gives group-by columns and False gives the SUM list. For example, the billing
    ''' period view with True yields account number, vendor name, bill-from date and bill-to date.
    ''' The custom view with True yields an empty string, because both flags are False. Any other
    ''' view also yields an empty string.
    ''' </summary>
    Private Function ResolveColumnsForView(isGroupBy As Boolean) As String
        If m_lastViewLoaded = MyBase.CustomGroupByViewName Then
            Return AddExtraSummary(False, False, isGroupBy)

        ElseIf m_lastViewLoaded = ViewKeys.AccountAndVendor Then
            'Add Account and Vendor group by
            Return AddExtraSummary(True, False, isGroupBy)

        ElseIf m_lastViewLoaded = ViewKeys.AccountAndVendorByBillingPeriod Then
            'Add both Account and Vendor group by and Billing Period
            Return AddExtraSummary(True, True, isGroupBy)
        Else
            Return String.Empty
        End If
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        ' For the three group-by views this yields the eight SUM expressions. The simple view
        ' yields an empty string, so no aggregate item is added.
        Dim fieldList As String = ResolveColumnsForView(False)

        'Add Aggregate
        If Not String.IsNullOrEmpty(fieldList) Then
            customSearch.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("Summary_SelectAddToAggregate", fieldList))
        End If
    End Sub


    ''' <summary>
    ''' Each call builds either group-by columns or sums, never both. When groupByOnly is False the
    ''' two add flags have no effect.
    ''' </summary>
    Private Function AddExtraSummary(addAccountAndVendor As Boolean, addBillingPeriod As Boolean, groupByOnly As Boolean) As String
        Dim sql As String = String.Empty
        Dim viewVendorInvoiceAllChargeSummary As New Unique.CAIRS.Common.Schema.View.VendorInvoiceAllChargeSummary
        If addAccountAndVendor AndAlso groupByOnly Then
            sql &= viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Account_Number, False)
            sql &= ","
            sql &= viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Vendor_Name, False)
        End If

        If addBillingPeriod AndAlso groupByOnly Then
            ' The comma is written only when account and vendor columns came first, so the list
            ' never starts with a comma.
            If addAccountAndVendor Then
                sql &= ","
            End If
            sql &= viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Bill_From_Date, False)
            sql &= ","
            sql &= viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Bill_To_Date, False)
        End If


        If Not groupByOnly Then
            ' These are eight sums: US and foreign amounts for total, recurring, one-time and call
            ' record cost.
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.US_Total_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Foreign_Total_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.US_Recurring_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Foreign_Recurring_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.US_One_Time_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Foreign_One_Time_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.US_Call_Record_Cost, False))
            sql &= ","
            sql &= Me.CreateSqlSum(viewVendorInvoiceAllChargeSummary.Fn(VendorInvoiceAllChargeSummaryFields.Foreign_Call_Record_Cost, False))
        End If

        Return sql
    End Function

    Private Function CreateSqlSum(fieldName As String) As String
        ' The alias repeats the field name, so the summed column keeps its name. For example,
        ' "Cost" becomes "SUM(Cost) AS Cost".
        Return String.Format("SUM({0}) AS {1}", fieldName, fieldName)
    End Function

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property PrimaryKeyFieldName() As String
        Get
            ' The row key is the vendor invoice GUID field of the summary view.
            Return Unique.CAIRS.Common.Schema.View.VendorInvoiceAllChargeSummary.Fields.VendorInvoiceGUID.ToString
        End Get
    End Property


End Class
