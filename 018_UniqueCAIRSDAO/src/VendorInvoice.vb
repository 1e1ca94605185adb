' Data access for vendor invoices. The shared Settings function builds the DAOBaseHelper handed to
' the base constructor, which fixes the action class, source schema and displays.
' ManageCustomActionKey routes list action keys to private handlers. Most handlers call DoList
' with a fixed display list. Some pick the display from the "Use Enhanced Customer Codes" system
' setting, rewrite the search group first, or format a column of the resulting DataSet afterwards.
' Everything passes through p_modelState.HashTable: handlers read "GUID",
' "SearchController_SearchGroup" and "DataSet", and write "IsAvailable",
' "CurrencyExchangeRateMain" and "BillingPeriodInvoice".
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Display.Keys.BillingPeriod
Imports Unique.Framework

Public Class VendorInvoice
    Inherits DAOBase

    ''' <summary>
    ''' All instances share this field, and Settings replaces it on every construction, so it holds
    ''' the action object of the most recently built instance.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.VendorInvoice

    ''' <summary>
    ''' Settings runs as the argument to MyBase.New because VB allows no instance members before the
    ''' base constructor, which is why Settings is Shared.
    ''' </summary>
    Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the configuration once per construction: the list display comes from the new action
    ''' object's DisplayList, and the insert/update display is a fixed key string.
    ''' </summary>
    Private Overloads Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.VendorInvoice
        Dim _groupSettings As New DAOBaseHelper(m_actionClass, "Vendor Invoice")
        _groupSettings.SourceSchema = New Unique.CAIRS.Common.Schema.VendorInvoice
        _groupSettings.Displays.InsertUpdate = "VendorInvoice.InsertUpdate"
        _groupSettings.Displays.ListClass = m_actionClass.DisplayList
        Return _groupSettings
    End Function

    ''' <summary>
    ''' Key strings must match the callers exactly, and some differ from their handler names. For
    ''' example, "VendorInvoice.LIST.ImportedCallRecordBilledByAccount" reaches
    ''' ListImportedCallRecordBilledByDefaultAccount. Any key not listed falls through to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "VendorInvoice.LIST.ImportedCallTotals"
                ListImportedCallTotals(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallChargeTotals"
                ListImportedCallChargeTotals(p_modelState)
            Case "VendorInvoice.LIST.ImportedChargeTotals"
                ListImportedChargeTotals(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallDetailSingleInvoice"
                ListImportedCallDetailSingleInvoice(p_modelState)
            Case "VendorInvoice.LIST.CallDetailAll"
                DoListCallDetailAll(p_modelState)
            Case "VendorInvoice.LIST.CallDetailBilled"
                DoListCallDetailBilled(p_modelState)
            Case "VendorInvoice.LIST.CallDetailUnbilled"
                DoListCallDetailUnbilled(p_modelState)
            Case "VendorInvoice.LIST.CallBilledDetail"
                DoListBilledCallDetail(p_modelState)
            Case "VendorInvoice.LIST.ImportedChargeDetail"
                ListImportedChargeDetail(p_modelState)
            Case "VendorInvoice.LIST.BilledCallCharges"
                DoListBilledCallCharges(p_modelState)
            Case "VendorInvoice.LIST.ImportedChargeDetailSingleInvoice"
                ListImportedChargeDetailSingleInvoice(p_modelState)
            Case "VendorInvoice.LIST.FileDetail"
                ListFileDetail(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallRecordBilledByAccount"
                ListImportedCallRecordBilledByDefaultAccount(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallRecordUnbilledByDefaultAccount"
                ListImportedCallRecordUnbilledByDefaultAccount(p_modelState)
            Case "VendorInvoice.LIST.VendorInvoiceDiscrepancyTransferHistory"
                ListVendorInvoiceDiscrepancyTransferHistory(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallChargeDetailSingleInvoice"
                ListImportedCallChargeDetailSingleInvoice(p_modelState)
            Case "VendorInvoice.LIST.ListImportedCallChargeDetailAll"
                ListImportedCallChargeDetailAll(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallChargeDetailBilled"
                ListImportedCallChargeDetailBilled(p_modelState)
            Case "VendorInvoice.LIST.ImportedCallChargeDetailUnbilled"
                ListImportedCallChargeDetailUnbilled(p_modelState)
            Case "VendorInvoice.LIST.UnbilledRejectedCallCharges"
                ListUnbilledRejectedCallCharges(p_modelState)
            Case "VendorInvoice.LIST.BilledRejectedCallCharges"
                ListBilledRejectedCallCharges(p_modelState)
            Case "VendorInvoice.LIST.VendorInvoiceAllChargeSummary"
                DoListVendorInvoiceAllChargeSummary(p_modelState)
            Case "VendorInvoice.LIST.CheckBillingRun"
                ListCheckBillingRun(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub


    Private Sub DoListVendorInvoiceAllChargeSummary(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceAllChargeSummary.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Reports whether a billing period already has a run. The incoming "GUID" is matched against
    ''' the BillingPeriodGUID field of BillingPeriodRun rows, and "IsAvailable" becomes True when at
    ''' least one row matches and False when none does.
    ''' </summary>
    Private Sub ListCheckBillingRun(ByVal p_modelState As Utilities.ModelState)
        Dim _guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim _billingRun As New Schema.BillingPeriodRun
        Dim _available = False
        Using _command As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.BillingPeriodRun.DTOBasic)
            ' The schema instance is created only to supply this column name for the search.
            _command.SearchGuidFieldName = _billingRun.Fn(Schema.BillingPeriodRun.Fields.BillingPeriodGUID, False)
            Dim _entityInstance = _command.TryLoadFirst(_guid)
            If _entityInstance IsNot Nothing Then
                _available = True
            End If
            p_modelState.HashTable("IsAvailable") = _available
        End Using
    End Sub

    ''' <summary>
    ''' After DoList, reformats UsageUnits to two decimal places. This relies on DoList leaving a
    ''' DataSet under "DataSet" whose first table contains that column.
    ''' </summary>
    Private Sub DoListBilledCallCharges(ByVal p_modelState As Utilities.ModelState)
        Dim _displayList As New Display.Keys.VendorInvoiceListBilledCallCharge.DisplayList
        DoList(p_modelState, _displayList, True)
        Dim _dataSet As DataSet = p_modelState.HashTable("DataSet")
        Dim _column = _dataSet.Tables(0).Columns(_displayList.SchemaRef.Fn(Schema.BillingPeriodImportedCharges.Fields.UsageUnits, False))
        Display.Properties.ColumnDataFormat(_column) = CoreBase.Binding.ADONet.Properties.DataFormat.TwoDecimalPlaces
    End Sub

    ''' <summary>
    ''' Same pattern as DoListBilledCallCharges, but the UsageUnits column name comes from the
    ''' imported-calls schema.
    ''' </summary>
    Private Sub DoListBilledCallDetail(ByVal p_modelState As Utilities.ModelState)
        Dim _displayList As New Display.Keys.VendorImportBilledCallDetail.DisplayList
        DoList(p_modelState, _displayList, True)
        Dim _dataSet As DataSet = p_modelState.HashTable("DataSet")
        Dim _column = _dataSet.Tables(0).Columns(_displayList.SchemaRef.Fn(Schema.BillingPeriodImportedCalls.Fields.UsageUnits, False))
        Display.Properties.ColumnDataFormat(_column) = CoreBase.Binding.ADONet.Properties.DataFormat.TwoDecimalPlaces
    End Sub

    ''' <summary>
    ''' With enhanced customer codes, a dynamic display is listed directly. Otherwise the method
    ''' builds an OR group holding a null test on ChargeGroupKey and an AND subgroup. That subgroup
    ''' pairs an equality on BillingAccountGUID (the default call account) with a null test on the
    ''' same field.
    ''' </summary>
    Private Sub ListBilledRejectedCallCharges(ByVal p_modelState As Utilities.ModelState)
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            DoList(p_modelState, New Display.Keys.DynamicEnhancedBilledVendorCallChargeRejected.DisplayList, True)
        Else
            Dim _guid As Guid = LoadDefaultAccountForCalls()
            Dim _displayList As New Display.Keys.BillingPeriod.DisplayListDynamicBillingBilledCallChargesSummary
            Dim _fieldName As String = _displayList.SchemaRef.Fn(View.DynamicBillingBilledCallChargesSummary.Fields.BillingAccountGUID, False)
            Dim _generatedGroup As New Group(SearchOperator.[OR])
            _generatedGroup.Items.Add(Item.NewIsNullSearch(_displayList.SchemaRef.Fn(View.DynamicBillingBilledCallChargesSummary.Fields.ChargeGroupKey, False), True))
            Dim _internalGroup As New Group(SearchOperator.[AND])
            _internalGroup.AddItemToSearch(New Item(_fieldName, "=", _guid, DbType.Guid, "", SimpleSqlFunctionType.None))
            _internalGroup.AddItemToSearch(Item.NewIsNullSearch(_fieldName, True))
            _generatedGroup.Groups.Add(_internalGroup)

            ' Any search the caller already supplied is nested inside the generated group rather
            ' than dropped. The combined group then replaces the HashTable entry, and DoList reads
            ' it from there.
            Dim _originalGroup As Group = p_modelState.HashTable("SearchController_SearchGroup")
            If _originalGroup IsNot Nothing Then
                _generatedGroup.Groups.Add(_originalGroup)
            End If
            p_modelState.HashTable("SearchController_SearchGroup") = _generatedGroup

            DoList(p_modelState, _displayList, True)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors ListBilledRejectedCallCharges without the ChargeGroupKey test, so the OR group holds
    ''' only the account subgroup plus any original search.
    ''' </summary>
    Private Sub ListUnbilledRejectedCallCharges(ByVal p_modelState As Utilities.ModelState)
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            DoList(p_modelState, New Display.Keys.DynamicEnhancedUnbilledVendorRejectedCallCharges.DisplayList, True)
        Else
            Dim _guid As Guid = LoadDefaultAccountForCalls()
            Dim _displayList As New Display.Keys.VendorInvoiceCallChargeSummaryAll.DisplayList
            Dim _fieldName As String = _displayList.SchemaRef.Fn(View.VendorInvoiceCallChargeSummaryAll.Fields.BillingAccountGUID, False)
            Dim _generatedGroup As New Group(SearchOperator.[OR])
            Dim _internalGroup As New Group(SearchOperator.[AND])
            _internalGroup.AddItemToSearch(New Item(_fieldName, "=", _guid, DbType.Guid, "", SimpleSqlFunctionType.None))
            _internalGroup.AddItemToSearch(Item.NewIsNullSearch(_fieldName, True))
            _generatedGroup.Groups.Add(_internalGroup)

            Dim _originalGroup As Group = p_modelState.HashTable("SearchController_SearchGroup")
            If _originalGroup IsNot Nothing Then
                _generatedGroup.Groups.Add(_originalGroup)
            End If
            p_modelState.HashTable("SearchController_SearchGroup") = _generatedGroup
            DoList(p_modelState, _displayList, True)
        End If
    End Sub

    ''' <summary>
    ''' Uses the DisplayListSingle variant of the unbilled call-charge display, not a dedicated
    ''' single-invoice display class.
    ''' </summary>
    Private Sub ListImportedCallChargeDetailSingleInvoice(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceCallChargeDetailUnbilled.DisplayListSingle, True)
    End Sub

    Private Sub ListImportedCallChargeDetailAll(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceCallChargeDetailAll.DisplayList, True)
    End Sub

    Private Sub ListImportedCallChargeDetailBilled(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceCallChargeDetailBilled.DisplayList, True)
    End Sub

    Private Sub ListImportedCallChargeDetailUnbilled(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceCallChargeDetailUnbilled.DisplayList, True)
    End Sub

    Private Sub ListVendorInvoiceDiscrepancyTransferHistory(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceDiscrepancyTransferHistory.DisplayList, True)
    End Sub

    ''' <summary>
    ''' The enhanced-codes setting switches between two call-totals displays; the call and result
    ''' flow is otherwise identical.
    ''' </summary>
    Private Sub ListImportedCallTotals(ByVal p_modelState As Utilities.ModelState)
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            DoList(p_modelState, New Display.Keys.VendorImportedVendorCallTotals.DisplayList, True)
        Else
            DoList(p_modelState, New Display.Keys.VendorInvoiceImportedCallTotals.DisplayList, True)
        End If
    End Sub

    Private Sub ListImportedCallChargeTotals(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceImportedCallChargeTotals.DisplayList, True)
    End Sub

    Private Sub ListImportedChargeTotals(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceImportedChargeTotals.DisplayList, True)
    End Sub

    ''' <summary>
    ''' The base insert setup runs first, then the exchange rates are added, so a new invoice form
    ''' has them available.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)
        LoadCurrencyExchangeRates(p_modelState)
    End Sub

    ''' <summary>
    ''' After the base select fills the model, this adds the exchange rates and the billing period
    ''' invoice row for the same "GUID".
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        LoadCurrencyExchangeRates(p_modelState)
        LoadAppliedDiscrepancies(p_modelState)
    End Sub

    ''' <summary>
    ''' Stores the result of the all-rates manager under "CurrencyExchangeRateMain" for the view to
    ''' use.
    ''' </summary>
    Private Sub LoadCurrencyExchangeRates(ByVal p_modelState As Utilities.ModelState)
        p_modelState.HashTable("CurrencyExchangeRateMain") = _
            Helpers.DAOCore.Billing.CurrencyExchangeRate.AllRateManager.Load()
    End Sub

    ''' <summary>
    ''' Looks up the BillingPeriodInvoice by the selected invoice's "GUID" and stores whatever
    ''' TryLoadDataByGuid returns under "BillingPeriodInvoice".
    ''' </summary>
    Private Sub LoadAppliedDiscrepancies(ByVal p_modelState As Utilities.ModelState)
        Dim _guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Using _command As New Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.BillingPeriodInvoice.DTOBasic)
            p_modelState.HashTable("BillingPeriodInvoice") = _command.TryLoadDataByGuid(_guid)
        End Using
    End Sub

    ''' <summary>
    ''' Both branches end with HoursMinutesSeconds formatting. They differ only in display class and
    ''' duration column: ServiceDuration in enhanced mode, Duration otherwise. The chosen name is
    ''' then applied to the first table of the listed DataSet.
    ''' </summary>
    Private Sub ListImportedCallDetailSingleInvoice(ByVal p_modelState As Utilities.ModelState)
        Dim _field As String
        Dim _format As CoreBase.Binding.ADONet.Properties.DataFormat
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            Dim _call As New Display.Keys.VendorImportCallDetailUnbilled.DisplayListSingleInvoice
            DoList(p_modelState, _call, True)
            _field = _call.SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.ServiceDuration, False)
            _format = CoreBase.Binding.ADONet.Properties.DataFormat.HoursMinutesSeconds
        Else
            Dim _call As New Display.Keys.VendorInvoiceCallDetailSingle.DisplayList
            DoList(p_modelState, _call, True)
            _field = _call.SchemaRef.Fn(Schema.View.VendorInvoiceCallDetailSingle.Fields.Duration, False)
            _format = CoreBase.Binding.ADONet.Properties.DataFormat.HoursMinutesSeconds
        End If
        'format the duration dataformat
        Dim _dataSet As DataSet = p_modelState.HashTable("DataSet")
        ' When the list comes back empty, no column formatting is attempted and the method simply
        ' returns.
        If Not ADOMod.IsDatasetWithRows(_dataSet) Then Exit Sub
        Dim _table As DataTable = _dataSet.Tables(0)
        Display.Properties.ColumnDataFormat(_table.Columns(_field)) = _format
    End Sub

    Private Sub DoListCallDetailAll(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorImportCallDetailAll.DisplayList, True)
    End Sub

    Private Sub DoListCallDetailBilled(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorImportCallDetailBilled.DisplayList, True)
    End Sub

    Private Sub DoListCallDetailUnbilled(ByVal p_modelState As Utilities.ModelState)
        ' The enhanced-codes setting selects the unbilled call-detail display; the non-enhanced
        ' path uses the plain vendor invoice call-detail display.
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            DoList(p_modelState, New Display.Keys.VendorImportCallDetailUnbilled.DisplayList, True)
        Else
            DoList(p_modelState, New Display.Keys.VendorInvoiceCallDetail.DisplayList, True)
        End If
    End Sub

    Private Sub ListImportedChargeDetail(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceEquipmentServiceDetail.DisplayList, True)
    End Sub

    Private Sub ListImportedChargeDetailSingleInvoice(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceEquipmentServiceDetailSingle.DisplayList, True)
    End Sub

    Private Sub ListFileDetail(ByVal p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.VendorInvoiceFileDetail.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Reads the "DefaultCallAccount" GUID setting. GetValueOrDefault means an unset value yields
    ''' the type's default instead of raising an error.
    ''' </summary>
    Private Function LoadDefaultAccountForCalls() As Guid
        Return GUIDSetting.Data.StandardActions.LoadSettingValue("DefaultCallAccount").GetValueOrDefault()
    End Function

    ''' <summary>
    ''' In non-enhanced mode, "GUID" is overwritten with the default call account before DoList, so
    ''' any GUID the caller placed there is replaced for the by-account display.
    ''' </summary>
    Private Sub ListImportedCallRecordBilledByDefaultAccount(ByVal p_modelState As Utilities.ModelState)
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            DoList(p_modelState, New Display.Keys.DynamicEnhancedBilledVendorCallRejected.DisplayList, True)
        Else
            p_modelState.HashTable("GUID") = LoadDefaultAccountForCalls()
            DoList(p_modelState, New Display.Keys.ImportedCallRecordBilledByAccount.DisplayList, True)
        End If
    End Sub

    ''' <summary>
    ''' Unbilled counterpart of the method above, with the same "GUID" overwrite in non-enhanced
    ''' mode.
    ''' </summary>
    Private Sub ListImportedCallRecordUnbilledByDefaultAccount(ByVal p_modelState As Utilities.ModelState)
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            DoList(p_modelState, New Display.Keys.DynamicEnhancedUnbilledVendorRejectedCalls.DisplayList, True)
        Else
            p_modelState.HashTable("GUID") = LoadDefaultAccountForCalls()
            DoList(p_modelState, New Display.Keys.ImportedCallRecordUnbilledByAccount.DisplayList, True)
        End If
    End Sub

End Class
