' Edits one billing-currency record and the exchange-rate rows that belong to it. After the base
' form loads the record, a grid-tree controller loads the rate rows asynchronously, and a culture
' dropdown is built from a list of cultures that is fetched once on a background worker and then
' kept. Saving runs the base save first; its after-save hook then validates every remaining rate
' row and saves the grid. HasChanges reports changes from either part. An example label is rebuilt
' whenever the active rate row, a rate cell, the loaded data or the culture changes, and the
' conversion-direction dropdowns are relabelled with the system and foreign currency symbols once
' the rates have loaded.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Globalization

Imports Unique.Framework
Imports Unique.Framework.Application
Imports Unique.Framework.Utilities

Imports Unique.Cairs
Imports Unique.cairs.common
Imports Unique.cairs.Common.Schema
Imports Unique.CAIRS.Common.Schema.CurrencyExchangeRateMain.Fields
Imports Unique.CAIRS.Common.Schema.CurrencyExchangeRateDetail
Imports Unique.CAIRS.Common.Schema.CurrencyExchangeRateDetail.Fields
Imports Unique.cAirs.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Properties


Imports Unique.cairs.Common.Schema.Utility
Imports Unique.cairs.Common.Security

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Display.DataStructures
Imports Unique.CoreBase.Schema
Imports CAIRS.ControlUtilities.GridTreeController

Imports Unique.Utilities

Imports CAIRS.ControlUtilities.WinGridUtility

Imports Unique.DTO.Table.CurrencyExchangeRateMain
Imports Unique.DTO.Table.CurrencyExchangeRateDetail

Public Class FrmCurrencyExchangeRateDetail
    Inherits FrmGenericEditDetails

#Region "Constructors"

    Public Sub New()
        MyBase.New(New Actions.BillingCurrency, Nothing, False)

        InitializeComponent()

        ' This must come after InitializeComponent, because the designer only creates
        ' amcBillingCurrency there.
        amcDetails = amcBillingCurrency

    End Sub

#End Region


#Region "Form Overrides"

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        ' The rates load asynchronously, so the grid may still be empty when this method returns;
        ' AfterDataLoaded finishes the setup later.
        LoadExchangeRate(detailRecordGuid)

        'The culture dropdown needs set up
        SetCultureDropdown()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' OrElse skips checking the rate grid when the main record already has changes.
            Return MyBase.HasChanges OrElse HasChangesExchangeRate()
        End Get
    End Property

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' A failed rate save returns False without calling the base after-save, so the rest of
        ' that chain does not run.
        If Not SaveExchangeRate() Then Return False

        Return MyBase.SaveDetails_AfterSave
    End Function

#End Region

#Region "Private Methods"

#Region "Exchange Rates"

    Private Function GetFirstOrActiveExchangeRate() As Unique.DTO.Table.CurrencyExchangeRateDetail.DTOBasic
        ' Until the asynchronous load finishes there are no rows to read, so callers get Nothing
        ' and report it as no row selected.
        If Not m_treeExchangeRate.IsDataInitialized Then Return Nothing

        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        row = m_treeExchangeRate.UltraGridRef.ActiveRow
        ' The active row is preferred; with no active row the first row is used, and an empty grid
        ' gives Nothing.
        If row Is Nothing AndAlso m_treeExchangeRate.UltraGridRef.Rows.Any Then
            row = m_treeExchangeRate.UltraGridRef.Rows.First
        End If

        Return GetExchangeRateDetailFromRow(row)
    End Function
    Private Function IsExchangeRateDetailRowDeleted(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
        ' A missing row counts as deleted, so the validation loop skips it instead of failing on
        ' it.
        If row Is Nothing Then Return True

        Dim rowManager As UniqueRowManager = m_treeExchangeRate.RowManagerForGridRow(row)

        Return rowManager.RelatedDataRow.RowState = DataRowState.Deleted
    End Function

    Private Function GetExchangeRateDetailFromRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Unique.DTO.Table.CurrencyExchangeRateDetail.DTOBasic
        If row Is Nothing Then Return Nothing

        Dim rowManager As UniqueRowManager = m_treeExchangeRate.RowManagerForGridRow(row)

        ' Copies the grid row's underlying DataRow into a detail DTO, so callers read the data
        ' rows rather than the grid cells.
        Dim transfer As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.CurrencyExchangeRateDetail.DTOBasic)
        Return transfer.TransferFromDataRow(rowManager.RelatedDataRow)
    End Function

    Private Function ValidateCulture(Optional throwErrorIfEmpty As Boolean = True) As CultureInfo
        Dim strCulture As String = StringManip.ObjectToString(amcBillingCurrency.CurrentFieldValue(Common.Schema.CurrencyExchangeRateMain.Fields.Currency_Culture.ToString))

        ' An empty culture either throws or gives Nothing, depending on the caller: saving needs a
        ' value, but a cell edit may clear it.
        If String.IsNullOrEmpty(strCulture) Then
            If throwErrorIfEmpty Then
                Throw New ApplicationException("Culture must have a value.")
            Else
                Return Nothing
            End If
        End If

        ' An unknown culture name makes GetCultureInfo raise CultureNotFoundException.
        Dim culture As CultureInfo = CultureInfo.GetCultureInfo(strCulture)
        If culture Is Nothing Then Throw New ApplicationException("Invalid culture specified.")

        Return culture

    End Function

    Private Sub ValidateAllExchangeRates()
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        ' The first invalid row throws, and that stops validation; SaveExchangeRate catches the
        ' exception and shows it.
        For Each row In grdExchangeRate.UltraGrid.Rows
            If IsExchangeRateDetailRowDeleted(row) Then Continue For

            Dim detail As Unique.DTO.Table.CurrencyExchangeRateDetail.DTOBasic = GetExchangeRateDetailFromRow(row)

            ValidateAndReturnExchangeRate(detail)
        Next
    End Sub
    Private Function ValidateAndReturnExchangeRate(detailDTO As Unique.DTO.Table.CurrencyExchangeRateDetail.DTOBasic) As CurrencyExchangeRate.SingleRateDetail
        If detailDTO Is Nothing Then Throw New UniqueException("No exchange rate row selected.")

        ' The rate must be strictly positive, so values such as 0 or -1.5 are rejected.
        If detailDTO.ExchangeRate <= 0 Then Throw New UniqueException("Exchange rate cannot be zero or negative")

        Return New CurrencyExchangeRate.SingleRateDetail(detailDTO)
    End Function

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow each new controller assigned in
    ''' LoadExchangeRate.
    ''' </summary>
    Private WithEvents m_treeExchangeRate As UniqueGridTreeController

    Private Sub LoadExchangeRate(detailRecordGuid As System.Guid)
        ' The previous controller is disposed before it is replaced, so reloading the record does
        ' not leave an old controller attached to the same grid.
        ObjectHelper.DisposeExistingObject(m_treeExchangeRate)
        m_treeExchangeRate = New UniqueGridTreeController(grdExchangeRate.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Actions.CurrencyExchangeRate, "Exchange Rate"))
        ' Load on demand is off, so all rows are fetched in one pass.
        m_treeExchangeRate.UseLoadOnDemand = False
        m_treeExchangeRate.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        m_treeExchangeRate.LoadDataAsync(detailRecordGuid)
    End Sub

    Private Function HasChangesExchangeRate() As Boolean
        If m_treeExchangeRate.IsDisposed Then Return False

        ' A grid that has not finished loading reports no changes, so saving during the load does
        ' not touch the rates.
        If Not m_treeExchangeRate.IsDataInitialized Then Return False

        Return m_treeExchangeRate.HasChanges
    End Function

    Private Function SaveExchangeRate() As Boolean
        Try
            ' With nothing changed the save succeeds without validating, so rows that were invalid
            ' but left untouched do not block the save.
            If Not HasChangesExchangeRate() Then Return True

            ValidateAllExchangeRates()

            Return m_treeExchangeRate.SaveData()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
            Return False
        End Try
    End Function

    Private Sub grdExchangeRate_GridAfterRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdExchangeRate.GridAfterRowActivate
        UpdateExchangeRateExample()
    End Sub
    Private Sub m_treeExchangeRate_AfterCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeExchangeRate.AfterCellDataUpdated
        UpdateExchangeRateExample()
    End Sub
    Private Sub m_treeExchangeRate_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeExchangeRate.AfterDataLoaded
        UpdateExchangeRateExample()
        RefreshDirectionDropdowns()
    End Sub

    Private Sub m_treeExchangeRate_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeExchangeRate.AfterRowAdded
        ' New rows get the parent record's GUID as their foreign key, and their direction comes
        ' from the main record's default direction. If that value cannot be read as a byte,
        ' System_to_Foreign is used.
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.CurrencyExchangeRateDetail.Fields.Currency_Exchange_Rate_GUID.ToString, Me.GuidFieldValue)
        Dim defaultDirection As ConversionDirection = ConversionDirection.System_to_Foreign
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.CurrencyExchangeRateDetail.Fields.Conversion_Direction.ToString, ConvHelper.TryByte(Me(Common.Schema.CurrencyExchangeRateMain.Fields.Default_Conversion_Direction.ToString), CByte(defaultDirection)))
    End Sub

#End Region

#Region "Cultures"


    ''' <summary>
    ''' A cache for the form instance, kept sorted by culture name plus currency symbol. It stays
    ''' Nothing until the first background fetch succeeds.
    ''' </summary>
    Private m_dictCulture As SortedDictionary(Of String, CultureInfo)

    Private Sub SetCultureDropdown()
        If m_dictCulture Is Nothing Then
            'We do not have a list of cultures yet. Fetch it then invoke this.

            Dim backworker As New BackgroundWorker
            AddHandler backworker.RunWorkerCompleted, AddressOf SetCultureDropdown_RunWorkerCompleted
            AddHandler backworker.DoWork, AddressOf SetCultureDropdown_DoWork
            backworker.RunWorkerAsync()

            Return
        End If

        SetCultureDropdown_BuildDropdown()
    End Sub
    Private Sub SetCultureDropdown_BuildDropdown()
        'We have the cultures. Build it as a dropdown

        Dim dt As New DataTable(Properties.DropDownTableName(Common.Schema.CurrencyExchangeRateMain.Fields.Currency_Culture.ToString()))
        ' ValueKEY and DataVALUE both hold the culture name, so the stored value and the key that
        ' is looked up are the same string.
        dt.Columns.Add(AddCultureDropdownColumn("ValueKEY"))
        dt.Columns.Add(AddCultureDropdownColumn("DataVALUE", "Culture ID"))
        dt.Columns.Add(AddCultureDropdownColumn("Culture Name"))
        dt.Columns.Add(AddCultureDropdownColumn("Currency Symbol"))

        For Each culture As KeyValuePair(Of String, CultureInfo) In m_dictCulture
            Dim row As DataRow = dt.NewRow

            row("ValueKEY") = culture.Value.Name
            row("DataVALUE") = culture.Value.Name
            row("Culture Name") = culture.Value.EnglishName
            row("Currency Symbol") = culture.Value.NumberFormat.CurrencySymbol

            dt.Rows.Add(row)
        Next
        dt.AcceptChanges()

        Dim ds As DataSet = amcBillingCurrency.DisplayData
        ' Any earlier copy of the table is removed first, so repeated loads replace the dropdown
        ' instead of failing on a duplicate table name.
        If ds.Tables.Contains(dt.TableName) Then ds.Tables.Remove(dt.TableName)
        ds.Tables.Add(dt)

        'Set it as a dropdown
        Dim column As DataColumn = ds.Tables(0).Columns(Common.Schema.CurrencyExchangeRateMain.Fields.Currency_Culture.ToString)
        ' Only the first table's Currency_Culture column is flagged, so the record table is
        ' assumed to be Tables(0).
        Properties.ColumnIsDropdown(column) = True

        amcBillingCurrency.RefreshDropdowns()
    End Sub
    Private Function AddCultureDropdownColumn(key As String, Optional caption As String = Nothing) As DataColumn
        Dim column As New DataColumn(key, GetType(System.String))
        ' With no caption given, the column key is used as the header.
        column.Caption = If(caption Is Nothing, key, caption)

        Return column
    End Function

    ''' <summary>
    ''' Runs on the worker thread and touches only CultureInfo data, never the form.
    ''' </summary>
    Private Sub SetCultureDropdown_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim dictCulture As New SortedDictionary(Of String, CultureInfo)

        For Each culture As CultureInfo In CultureInfo.GetCultures(CultureTypes.AllCultures)
            Try
                ' This skips the invariant culture, whose name is empty.
                If String.IsNullOrEmpty(culture.Name) Then Continue For

                ' The key is the name followed by the currency symbol, so en-US with $ becomes
                ' "en-US$". Sorting on this key orders the list by culture name.
                Dim cultureDescriptor As String = culture.Name & culture.NumberFormat.CurrencySymbol
                ' A repeated key keeps the first culture that was found.
                If dictCulture.ContainsKey(cultureDescriptor) Then Continue For

                dictCulture.Add(cultureDescriptor, culture)
            Catch ex As Exception
                'Do nothing

            End Try
        Next

        e.Result = dictCulture
    End Sub
    Private Sub SetCultureDropdown_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' The worker runs only once, so it is disposed as soon as it reports back.
        ObjectHelper.DisposeExistingObject(sender)

        ' On failure the cache stays Nothing, so the next SetCultureDropdown call fetches again.
        If e.Error IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, New Exception("Could not load culture dropdown.", e.Error))
            Return
        End If

        m_dictCulture = DirectCast(e.Result, SortedDictionary(Of String, CultureInfo))

        SetCultureDropdown_BuildDropdown()
    End Sub

    Private Sub amcBillingCurrency_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcBillingCurrency.GridAfterCellUpdate
        ' Only edits to the culture column matter here; other cells are ignored.
        If e.Cell.Column.Key <> Common.Schema.CurrencyExchangeRateMain.Fields.Currency_Culture.ToString Then Return

        'The culture has been updated

        UpdateExchangeRateExample()

        Try
            ' An empty culture returns early without an error, and Currency_Symbol keeps its old
            ' value.
            Dim culture As CultureInfo = ValidateCulture(False)
            If culture Is Nothing Then Return

            ' Picking a culture fills in its currency symbol, so selecting en-US writes "$".
            amcBillingCurrency.CurrentCellValue(Common.Schema.CurrencyExchangeRateMain.Fields.Currency_Symbol.ToString) = culture.NumberFormat.CurrencySymbol
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

#End Region

#Region "Direction"

    'Everytime we refresh datasets, the direction dropdown bindings disappear. This hack will attempt to bind it back.
    'This will attach itself to the various refresh events.
    Private Sub RefreshDirectionDropdowns()
        ' This can run from the asynchronous AfterDataLoaded event after the form has closed.
        If Me.IsDisposed Then Return

        DoRefreshDirectionDropdown(amcBillingCurrency.DisplayData, amcBillingCurrency.UGrid, "Default_Conversion_Direction", amcBillingCurrency.IsNewRecord)

        If m_treeExchangeRate Is Nothing Then Return
        If Not m_treeExchangeRate.IsDataInitialized Then Return
        ' The rate grid is relabelled only once its data set exists.
        DoRefreshDirectionDropdown(m_treeExchangeRate.PrimaryDataSet, grdExchangeRate.uGrid, "Conversion_Direction", False)
    End Sub
    ''' <summary>
    ''' Rebuilds both entries in place in the existing dropdown table. With a system symbol of $ and
    ''' a foreign symbol of €, the first label reads "$ to € (system to foreign)". If the setting is
    ''' missing, the system symbol falls back to "$".
    ''' </summary>
    Private Sub DoRefreshDirectionDropdown(ds As DataSet, grd As Infragistics.Win.UltraWinGrid.UltraGrid, fieldName As String, isNewRecord As Boolean)
        'Set the prompts for direction. We need the currencies.
        Dim strSystemCurrency As String = SystemSetting.LoadStandard.GetString("Current_Currency_Symbol", "$")
        Dim strForeignCurrency As String = StringManip.ObjectToString(amcBillingCurrency.CurrentFieldValue(CurrencyExchangeRateMain.Fields.Currency_Symbol.ToString))

        Dim dropTable As New DropdownTableStandard(Properties.DropDownTableName(fieldName), GetType(Byte))
        AddHandler dropTable.UseDataStructureItem, AddressOf Properties.DropdownTableUseDataStructureItem

        Dim dt As DataTable = ds.Tables(Properties.DropDownTableName(fieldName))
        ' Clearing first stops the two entries from piling up on every refresh.
        dt.Clear()

        dropTable.AddToTable(dt, ConversionDirection.System_to_Foreign, strSystemCurrency & " to " & strForeignCurrency & " (system to foreign)")
        dropTable.AddToTable(dt, ConversionDirection.Foreign_to_System, strForeignCurrency & " to " & strSystemCurrency & " (foreign to system)")

        dt.AcceptChanges()

        Dim disp As New Displays
        ' Applies the data set's extended properties to the grid again, which brings the refreshed
        ' dropdown table back into use.
        disp.SetExtendedProperties(ds, grd, isNewRecord)
    End Sub

#End Region

#Region "Exchange Rate Example"
    ''' <summary>
    ''' Builds the text for the active row, or the first row if none is active. Any failure, such as
    ''' no row, a rate that is not positive or an empty culture, is shown in parentheses in the
    ''' label instead of a dialog, for example "(Culture must have a value.)".
    ''' </summary>
    Private Sub UpdateExchangeRateExample()
        Try
            'Get an exchange rate from the grid
            Dim exchangeRate As Unique.DTO.Table.CurrencyExchangeRateDetail.DTOBasic = GetFirstOrActiveExchangeRate()
            Dim convExchangeRate As CurrencyExchangeRate.SingleRateDetail = ValidateAndReturnExchangeRate(exchangeRate)

            'Templeate:
            'For an exchange rate of 2.0,
            '$2.00 = $1.00 ($1.00 = $0.50)

            'Get formats
            Dim strSystemCurrency As String = SystemSetting.LoadStandard.GetString("Current_Currency_Symbol", "$")
            Dim systemFormat As IFormatProvider = New Displays().SetCultureInfo(strSystemCurrency)

            Dim strForeignCurrency As String = StringManip.ObjectToString(amcBillingCurrency.CurrentFieldValue(CurrencyExchangeRateMain.Fields.Currency_Culture.ToString))
            ' The call is there for its validation; it throws when the culture is empty, and the
            ' next line then builds the culture again from the same name.
            Dim foreignFormat As IFormatProvider = ValidateCulture(True)

            foreignFormat = New CultureInfo(strForeignCurrency)

            'Get Direction
            Dim direction As ConversionDirection = CType(exchangeRate.ConversionDirection, ConversionDirection)

            Dim strMessage As String = "For an exchange rate of " & exchangeRate.ExchangeRate.ToString & ", "
            ' For system-to-foreign, one unit of foreign currency is shown first with its system
            ' equivalent, and then one unit of system currency with its foreign equivalent in
            ' brackets.
            If direction = ConversionDirection.System_to_Foreign Then
                Dim foreignValue As Decimal = 1
                strMessage &= BuildExampleEquation(convExchangeRate.ConvertForeignCurrencyToSystem(foreignValue), systemFormat, foreignValue, foreignFormat)

                Dim systemValue As Decimal = 1
                strMessage &= " (" & BuildExampleEquation(systemValue, systemFormat, convExchangeRate.ConvertSystemCurrencyToForeign(systemValue), foreignFormat) & ")"
            Else
                Dim foreignValue As Decimal = 1
                ' In the other direction the two cultures swap places, so the left-hand amounts
                ' are formatted with the foreign culture.
                strMessage &= BuildExampleEquation(convExchangeRate.ConvertSystemCurrencyToForeign(foreignValue), foreignFormat, foreignValue, systemFormat)

                Dim systemValue As Decimal = 1
                strMessage &= " (" & BuildExampleEquation(systemValue, foreignFormat, convExchangeRate.ConvertForeignCurrencyToSystem(systemValue), systemFormat) & ")"
            End If

            lblExample.Text = strMessage

        Catch ex As Exception
            lblExample.Text = "(" & ex.Message & ")"
        End Try
    End Sub
    Private Function BuildExampleEquation(originalValue As Decimal, originalCulture As IFormatProvider, convertedValue As Decimal, convertedCulture As IFormatProvider) As String
        Dim strMessage As String = String.Empty
        ' "C4" formats currency with four decimals in the given culture, so 1 in en-US becomes
        ' "$1.0000".
        strMessage &= originalValue.ToString("C4", originalCulture)
        strMessage &= " = "
        ' The converted value is rounded to four places before formatting, so 0.333333 gives
        ' 0.3333 and the en-US result reads "$1.0000 = $0.3333".
        convertedValue = Math.Round(convertedValue, 4)
        strMessage &= convertedValue.ToString("C4", convertedCulture)
        Return strMessage
    End Function

#End Region


#End Region

End Class
