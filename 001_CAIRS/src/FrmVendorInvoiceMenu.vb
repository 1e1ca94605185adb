' Builds the vendor invoice menu on the summary tree base form. A shared settings builder supplies
' the banner, icons and named views before the base constructor runs. Choosing a view routes to a
' list action key in DoViewGrouping. The base form later checks m_lastViewLoaded to decide whether
' a summary list action and extra aggregate keys apply. Editing a row opens a billed-invoice form
' when the row holds a billing run creation date, and the standard edit form otherwise.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.ClientFacade
Imports Infragistics.Win.UltraWinGrid

Public Class FrmVendorInvoiceMenu
    Inherits CAIRSMenuSummaryTreeForm
    ''' <summary>
    ''' These view names are both the entries shown in the view list and the keys matched by Select
    ''' Case in DoViewGrouping, ViewGroupRelatedColumn and IsViewASummary, so changing one text
    ''' changes every match at once.
    ''' </summary>
    Private Const mc_ViewDiscrepancyTransferHistory As String = "Discrepancy Transfer History"
    Private Const mc_ViewImportFileDetail As String = "Import File Detail"
    Private Const mc_ViewImportedEquipAndService As String = "Imported Equipment and Services"
    Private Const mc_ViewSummaryByVendorAndCustomer As String = "Summary by Vendor and Customer"

#Region " New Code "

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)
        MyClass.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, where Visual Basic allows no
    ''' reference to instance members.
    ''' </summary>
    Private Shared Function GetSettings() As MenuListHelper
        Dim frmSettings As New MenuListHelper(New Unique.CAIRS.Common.Actions.VendorInvoice)
        frmSettings.BannerImage = My.Resources.Images.Bill_Setup_24
        frmSettings.Caption = "Vendor Invoice"
        Dim imageList As New System.Windows.Forms.ImageList
        imageList.TransparentColor = System.Drawing.Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.MediaImportTemplateAdd_16)
        imageList.Images.Add("delete", My.Resources.Images.MediaImportTemplateDel_16)
        frmSettings.ImageList = imageList

        ' Indexes follow the order of Images.Add above: 0 is "add" and 1 is "delete", so
        ' reordering the adds swaps the icons.
        frmSettings.ActionItems.InsertBegin.ImageIndex = 0
        frmSettings.ActionItems.Delete.ImageIndex = 1
        frmSettings.ShowAllViews = True

        frmSettings.ViewList.Add(mc_ViewDiscrepancyTransferHistory)
        frmSettings.ViewList.Add(mc_ViewImportFileDetail)
        frmSettings.ViewList.Add(mc_ViewImportedEquipAndService)
        frmSettings.ViewList.Add(mc_ViewSummaryByVendorAndCustomer)

        ' The custom group-by view is appended after the four fixed views.
        frmSettings.ViewList.Add(mc_DefaultCustomGroupByViewName)

        Return frmSettings
    End Function

    Protected Overrides Sub DoViewGrouping(columnName As String)
        Select Case columnName
            Case mc_ViewImportedEquipAndService
                InitForm("VendorInvoice.LIST.ImportedChargeDetail")
            Case mc_ViewImportFileDetail
                InitForm("VendorInvoice.LIST.FileDetail")
            Case mc_ViewDiscrepancyTransferHistory
                InitForm("VendorInvoice.LIST.VendorInvoiceDiscrepancyTransferHistory")
            ' An empty view name or the simple list key falls back to the plain list; summary and
            ' custom views fall through to the base handling.
            Case String.Empty, SimpleListKey
                InitForm("VendorInvoice.LIST")
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub


    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        'Additions for summary criteria
        Select Case m_lastViewLoaded
            ' For these views the passed listActionKey is ignored and the summary action is always
            ' used; all other views defer to the base decision.
            Case mc_DefaultCustomGroupByViewName, mc_ViewSummaryByVendorAndCustomer
                Return "VendorInvoice.LIST.Summary"
        End Select

        Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
    End Function

    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Select Case viewGroupName
            Case mc_ViewSummaryByVendorAndCustomer
                ' Groups by two columns, passed as the two field names joined by a comma.
                Return String.Concat(VendorInvoiceList.Fields.Vendor_Name.ToString, ",", VendorInvoiceList.Fields.Customer_Number.ToString)
        End Select
        Return MyBase.ViewGroupRelatedColumn(viewGroupName)
    End Function

    Protected Overrides Function IsViewASummary(viewName As String) As Boolean
        Select Case viewName
            Case mc_ViewSummaryByVendorAndCustomer, CustomGroupByViewName
                Return True
        End Select
        Return False
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(customSearch As List(Of UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

        ' Base keys are always added first; the aggregate key is added only while a summary view
        ' is loaded.
        If Not IsViewASummary(m_lastViewLoaded) Then Return

        ' Produces "SUM(A) AS A,SUM(B) AS B" for the two invoice total fields, so the summed
        ' columns keep their original column names.
        Dim summaryAddToDef As String = "SUM(" & VendorInvoiceList.Fields.Total_Invoice_Amount.ToString & ") AS " & VendorInvoiceList.Fields.Total_Invoice_Amount.ToString & "," _
                                        & "SUM(" & VendorInvoiceList.Fields.Foreign_Currency_Total_Invoice_Amount.ToString & ") AS " & VendorInvoiceList.Fields.Foreign_Currency_Total_Invoice_Amount.ToString

        customSearch.Add(New UniqueModelStateItem("Summary_SelectAddToAggregate", summaryAddToDef, DbType.String, False))
    End Sub

    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As UltraGridRow)
        If Me(row) Then
            'lets try and determine if we are a bill...
            Dim frmEdit As FrmGenericEditMain = Nothing

            'if we have an invoice date then we must be a bill
            Dim invoiceDateCellKey As String = VendorInvoiceList.Fields.Billing_Run_Creation_Date.ToString
            ' Exists guards views that lack the column; the billed form is chosen only when the
            ' cell's value converts to a date.
            If row.Cells.Exists(invoiceDateCellKey) AndAlso ConvHelper.TryDate(row.Cells(invoiceDateCellKey).Value).HasValue Then
                frmEdit = New FrmVendorInvoiceBilledMain(AddressOf CallBack, DisplayOptionForForm, Nothing)
            End If

            ' Rows without a usable date, or without the column, get the standard edit form.
            If frmEdit Is Nothing Then
                frmEdit = CreateNewEditForm()
            End If

            ' Metadata properties are set before ShowForm so the form has them when it loads the
            ' record.
            SetFrmMainMetaProperties(frmEdit)
            frmEdit.ShowForm(SelectedGuidInRow(row))
        Else
            MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
        End If
    End Sub


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmVendorInvoiceMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim actionGroup As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.VendorInvoice)
        ' A missing setting reads as False, so billing run invoice and billing run actions join
        ' the group only when the setting is explicitly on.
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) = True Then
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BillingRunInvoice, "Standard Actions")
            actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BillingRun, "Billing")
        End If

        'default is that all children have the same rights as parent
        Return actionGroup
    End Function


    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            ' Leaves out the base basic view, so only the views listed in GetSettings are offered.
            Return False
        End Get
    End Property

#End Region

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.VendorInvoice
        End Get
    End Property


#Region " Code Duplicated Child "
    Public Shared ReadOnly Property RelatedMenuKey() As String
        Get
            Return "Vendor Invoices"
        End Get
    End Property

    Protected Overrides ReadOnly Property MetaMenuKey() As String 'Used for metadata read
        Get
            ' Derived from RelatedMenuKey, so editing that text also changes the key used to read
            ' metadata.
            Return Unique.Meta.Util.Builder.CleanKey(RelatedMenuKey, False)
        End Get
    End Property
#End Region


End Class
