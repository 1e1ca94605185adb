''' <summary>
''' Shows rejected imported call charges in an unbilled view and a billed view, and opens an edit
''' form for the selected row. How a row is edited depends on the "Use Enhanced Customer Codes"
''' setting, which UsingCustomerCodes reads afresh on each access. When the setting is on, the row's
''' directory number is looked up asynchronously as a cell phone, and
''' SelectCellPhoneByNumberComplete opens that record or an add form. When it is off,
''' FrmRejectedCallChargeAccountMain opens with the number and GUIDs taken from the row.
''' ResolveExtensionFieldName and the edit path both branch on m_lastViewLoaded, and both treat any
''' view other than the unbilled one as billed.
''' </summary>
Public Class FrmImportedRejectedCallChargesMenu
    Inherits CAIRSMenuTreeForm

    Private Class MenuViews
        Public Const UnbilledRejectedImportedCharges As String = "Unbilled Rejected Imported Charges"
        Public Const BilledRejectedImportedCharges As String = "Billed Rejected Imported Charges"
    End Class

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
        InitializeComponent()

    End Sub


    Private Shared Function GetSettings() As MenuListHelper
        Dim dtoSettings As New MenuListHelper
        ' The starting list is the unbilled rejected action, the same one DoViewGrouping loads for
        ' the unbilled view.
        dtoSettings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("VendorInvoice.LIST.UnbilledRejectedCallCharges")
        dtoSettings.BannerImage = My.Resources.Images.Rejected_Calls_24
        dtoSettings.Caption = "Rejected Imported Charges"
        dtoSettings.ShowAllViews = True
        dtoSettings.IncludeSimpleView = False
        ' Both view names are added here, and their text is also the key that DoViewGrouping
        ' matches.
        dtoSettings.ViewList.Add(MenuViews.UnbilledRejectedImportedCharges)
        dtoSettings.ViewList.Add(MenuViews.BilledRejectedImportedCharges)

        Return dtoSettings
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case MenuViews.UnbilledRejectedImportedCharges
                InitForm("VendorInvoice.LIST.UnbilledRejectedCallCharges")
            Case MenuViews.BilledRejectedImportedCharges
                InitForm("VendorInvoice.LIST.BilledRejectedCallCharges")
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' The column read depends on the customer code setting and the current view. A DBNull cell
        ' gives an empty number.
        Dim telNumber As String = Convert.ToString(row.Cells(ResolveExtensionFieldName).Value)
        ' The setting is read again at edit time, so a change made since the list loaded decides
        ' which form opens.
        If UsingCustomerCodes Then
            'using the new edit forms for enhanced customer codes.
            Dim state As New Unique.Utilities.ModelState("CellPhone.SELECT.ByNumber")
            state.HashTable(Unique.CAIRS.Common.Schema.CellPhoneMain.Fields.TelephoneNumber.ToString) = telNumber
            WinController.TransferControlAsync(state,
                                               New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf SelectCellPhoneByNumberComplete),
                                               "Searching for related number.")
        Else
            Dim eParams As New FrmRejectedCallChargeAccountMain.Params

            ' Unbilled rows supply an invoice GUID and billed rows supply a billing period GUID.
            ' The account GUID is read in both cases, each time from the column named by that
            ' view's own schema.
            If m_lastViewLoaded = MenuViews.UnbilledRejectedImportedCharges Then
                Dim schemaUn As New Unique.CAIRS.Common.Schema.View.VendorInvoiceCallChargeSummaryAll
                Dim invoiceGuid As String = schemaUn.Fn(Unique.CAIRS.Common.Schema.View.VendorInvoiceCallChargeSummaryAll.Fields.GUID)
                Dim accountGuid As String = schemaUn.Fn(Unique.CAIRS.Common.Schema.View.VendorInvoiceCallChargeSummaryAll.Fields.BillingAccountGUID)

                eParams.DirectoryNumber = telNumber
                eParams.InvoiceGUID = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(invoiceGuid).Value)
                eParams.AccountGUID = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(accountGuid).Value)
            Else
                Dim schema As New Unique.CAIRS.Common.Schema.View.DynamicBillingBilledCallChargesSummary
                Dim billingPeriodGuid As String = schema.Fn(Unique.CAIRS.Common.Schema.View.DynamicBillingBilledCallChargesSummary.Fields.BillingPeriodGUID)
                Dim accountGuid As String = schema.Fn(Unique.CAIRS.Common.Schema.View.DynamicBillingBilledCallChargesSummary.Fields.BillingAccountGUID)

                eParams.DirectoryNumber = telNumber
                eParams.BillingPeriodGUID = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(billingPeriodGuid).Value)
                eParams.AccountGUID = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(accountGuid).Value)
            End If

            ' The form is shown with the parameters in one call, and this menu keeps no reference
            ' to it.
            Dim frm As New FrmRejectedCallChargeAccountMain
            frm.ShowForm(eParams)
        End If
    End Sub

    Private ReadOnly Property UsingCustomerCodes As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    ''' <summary>
    ''' Returns the grid column that holds the directory number, chosen from four schemas by the
    ''' setting and the current view. For example, setting on with the unbilled view gives
    ''' Directory_Number from DynamicEnhancedUnbilledVendorRejectedBase, while setting off with the
    ''' billed view gives the one from DynamicBillingBilledCallChargesSummary.
    ''' </summary>
    Private Function ResolveExtensionFieldName() As String
        If UsingCustomerCodes Then
            If m_lastViewLoaded = MenuViews.UnbilledRejectedImportedCharges Then
                Dim schemaEnhancedUnbilledVendor As New Unique.CAIRS.Common.Display.Keys.DynamicEnhancedUnbilledVendorRejectedCallCharges.DisplayList
                Return schemaEnhancedUnbilledVendor.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.DynamicEnhancedUnbilledVendorRejectedBase.Fields.Directory_Number)
            Else
                Dim schemaEnhancedUnbilledVendor As New Unique.CAIRS.Common.Display.Keys.DynamicEnhancedBilledVendorCallChargeRejected.DisplayList
                Return schemaEnhancedUnbilledVendor.SchemaRef.Fn(Unique.CAIRS.Common.Schema.View.DynamicEnhancedBilledVendorCallChargeRejected.Fields.Directory_Number)
            End If
        Else    'Not using Customer Codes
            If m_lastViewLoaded = MenuViews.UnbilledRejectedImportedCharges Then
                Dim schemaUn As New Unique.CAIRS.Common.Schema.View.VendorInvoiceCallChargeSummaryAll
                Return schemaUn.Fn(Unique.CAIRS.Common.Schema.View.VendorInvoiceCallChargeSummaryAll.Fields.Directory_Number)
            Else
                Dim schema As New Unique.CAIRS.Common.Schema.View.DynamicBillingBilledCallChargesSummary
                Return schema.Fn(Unique.CAIRS.Common.Schema.View.DynamicBillingBilledCallChargesSummary.Fields.Directory_Number)
            End If
        End If
    End Function

    Private Sub SelectCellPhoneByNumberComplete(sender As Object, e As Unique.Utilities.ModelState)
        ' A failed lookup ends here and no form is shown.
        If e.Exception IsNot Nothing Then Exit Sub

        Dim dto As Unique.DTO.Table.CellPhoneMain.DTOBasic = DirectCast(e.HashTable.Item("DTOSingle"), Unique.DTO.Table.CellPhoneMain.DTOBasic)

        Dim frm As New FrmCellPhoneMain(AddressOf CallBack, 0, Nothing)

        ' No DTO means no match, so an add form opens seeded with the number sent in the request.
        ' A DTO whose GUID equals Nothing also opens an add form, using the DTO's own number.
        ' Otherwise the existing record opens.
        If dto Is Nothing Then
            frm.ShowAddNewForm(CStr(e.HashTable(Unique.CAIRS.Common.Schema.CellPhoneMain.Fields.TelephoneNumber.ToString)))
        ElseIf dto.GUID = Nothing Then
            frm.ShowAddNewForm(dto.TelephoneNumber)
        Else
            frm.ShowForm(dto.GUID)
        End If
    End Sub

    ''' <summary>
    ''' Builds a security group on VendorInvoice actions, then adds the accounting entry and billing
    ''' information action classes under those captions.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim secGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.VendorInvoice)

        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BilledAssignmentAccount, "Accounting Entries")

        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.ConfiguredItemByAccount, "Billing Information")

        Return secGroup
    End Function

End Class
