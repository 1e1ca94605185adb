''' <summary>
''' Shows imported call charges as a tree menu with three views, unbilled, billed and all, and each
''' view loads its own VendorInvoice list action. The constructor hands GetSettings to the base
''' form, which starts on the unbilled list. SetViews registers the view keys and captions, and
''' DoViewGrouping maps those same keys back to list actions, so a key changed in one place must be
''' changed in the other. Views exist only while the "Use Enhanced Customer Codes" system setting is
''' on. New edit forms are FrmVendorInvoiceMain instances, and the summary aggregate hook stays idle
''' because no view is reported as a summary.
''' </summary>
Public Class FrmCallChargesMenu
    Inherits CAIRSMenuSummaryTreeForm

    Private Const mc_ViewImportedImportedCharges As String = "Unbilled Imported Charges"

    Public Enum ViewKeys
        Unbilled
        Billed
        All
    End Enum


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
        InitializeComponent()

    End Sub


    Private Shared Function GetSettings() As MenuListHelper
        Dim dtoSettings As New MenuListHelper
        ' The default list action is the one DoViewGrouping loads for the unbilled view, so the
        ' first load and a later switch back to that view show the same data.
        dtoSettings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("VendorInvoice.LIST.ImportedCallChargeDetailUnbilled")
        dtoSettings.BannerImage = My.Resources.Images.UCE_Rates_16
        dtoSettings.Caption = "Imported Charges"
        dtoSettings.ShowAllViews = True
        dtoSettings.IncludeSimpleView = False
        dtoSettings.ViewList.Add(mc_ViewImportedImportedCharges)

        Return dtoSettings
    End Function

    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        ' When the setting is absent or off, GetBoolean yields its False default and no views are
        ' registered, so the caller learns the menu has none.
        If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            Return False
        End If

        If testOnly Then Return True   'Testing for the existence of views.  Everything passed thus far so OK.

        ' The unbilled view uses its caption text as its key, not ViewKeys.Unbilled. The other
        ' views use enum names, so ViewKeys.Billed.ToString gives the key "Billed", which is shown
        ' as "Billed Imported Charges".
        SetView(mc_ViewImportedImportedCharges, mc_ViewImportedImportedCharges)
        SetView(ViewKeys.Billed.ToString, "Billed Imported Charges")
        SetView(ViewKeys.All.ToString, "All Imported Charges")

        Return True
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            ' Keys are compared as strings. For example, "All" selects the
            ' ListImportedCallChargeDetailAll action, and any key not matched here goes to the
            ' base grouping.
            Case ViewKeys.Billed.ToString
                InitForm("VendorInvoice.LIST.ImportedCallChargeDetailBilled")
            Case ViewKeys.All.ToString
                InitForm("VendorInvoice.LIST.ListImportedCallChargeDetailAll")
            Case mc_ViewImportedImportedCharges
                InitForm("VendorInvoice.LIST.ImportedCallChargeDetailUnbilled")
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        Dim view As String = m_lastViewLoaded
        Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
    End Function

    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Dim bogus As String = viewGroupName
        Return MyBase.ViewGroupRelatedColumn(viewGroupName)
    End Function


    Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
        Dim s As String = viewName
        Return False    'No summary needed
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        ' IsViewASummary returns False for every view here, so this method adds only the base keys
        ' and the SUM select below is never sent.
        If Not IsViewASummary(m_lastViewLoaded) Then
            Exit Sub
        End If

        ' Builds a comma-separated aggregate select that sums Cost and Foreign_Currency_Cost, each
        ' aliased back to its own field name.
        Dim summarySelect As String _
              = "SUM(" & Unique.CAIRS.Common.Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Cost.ToString & ")" & " AS " & Unique.CAIRS.Common.Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Cost.ToString _
              & "," _
              & "SUM(" & Unique.CAIRS.Common.Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Foreign_Currency_Cost.ToString & ")" & " AS " & Unique.CAIRS.Common.Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Foreign_Currency_Cost.ToString
        customSearch.Add(New Unique.Utilities.UniqueModelStateItem("Summary_SelectAddToAggregate", summarySelect))
    End Sub
    Protected Overrides ReadOnly Property HasCustomGroupByView As Boolean
        Get
            Return True
        End Get
    End Property


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmVendorInvoiceMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim secGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.VendorInvoice)
        Return secGroup
    End Function

    Public Overrides ReadOnly Property IncludeBasicView As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.VendorInvoice
        End Get
    End Property
End Class
