' Data access for billing fiscal years and currency exchange rate types. Each class builds its
' DAOBase configuration in a shared Settings function before the base constructor runs: the action
' class, source schema, insert/update display key and list display. The fiscal-year class also
' customises listing and saving. A list picks its display according to a system setting and then
' marks the start and end date columns as short dates. Inserts and updates first normalise both
' dates in every row of the submitted DataSet, then let the base class save.
Option Strict On
Option Explicit On

Imports Unique.CoreBase

Public Class BillingFiscalYear
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared m_actionClass As Common.Actions.BillingFiscalYear

    ''' <summary>
    ''' Runs on every construction and replaces the shared m_actionClass each time, so the field
    ''' holds the action instance from the most recent construction.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BillingFiscalYear
        Dim objReturn As New DAOBaseHelper(CType(m_actionClass, CoreBase.ActionBase.IActionClass), "Fiscal Year")

        objReturn.SourceSchema = New CAIRS.Common.Schema.BillingFiscalYear


        objReturn.Displays.InsertUpdate = "BillingFiscalYear.InsertUpdate"

        objReturn.Displays.ListClass = New Common.Display.Keys.BillingFiscalYear.DisplayList


        Return objReturn
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Dim str As String = p_modelState.ActionKey

        MyBase.ManageCustomActionKey(p_modelState)
    End Sub


    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)

        ' When the enhanced customer codes setting is off, the classic display list replaces the
        ' one set up in Settings. Either way, the formatting step below expects the listed DataSet
        ' in the model state.
        If Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes") Then
            MyBase.DoList(p_modelState)
        Else
            DoList(p_modelState, New Common.Display.Keys.BillingFiscalYear.DisplayListClassic, True)
        End If
        SetDateFormatAfterLoad(p_modelState)
    End Sub

    ''' <summary>
    ''' Expects the list result under the "DataSet" key, with both fiscal-year date columns in its
    ''' first table. Only the columns' display format changes; row values stay as loaded.
    ''' </summary>
    Private Sub SetDateFormatAfterLoad(p_modelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)

        Dim dt As DataTable = ds.Tables(0)

        Dim schema As New CAIRS.Common.Schema.BillingFiscalYear
        Dim colStart As DataColumn = dt.Columns(CAIRS.Common.Schema.BillingFiscalYear.Fields.Fiscal_Year_Start_Date.ToString())
        Dim colEnd As DataColumn = dt.Columns(CAIRS.Common.Schema.BillingFiscalYear.Fields.Fiscal_Year_End_Date.ToString())

        Common.Display.Properties.ColumnDataFormat(colStart) = CoreBase.Binding.ADONet.Properties.DataFormat.ShortDate

        Common.Display.Properties.ColumnDataFormat(colEnd) = CoreBase.Binding.ADONet.Properties.DataFormat.ShortDate
    End Sub

    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        AdjustFiscalYearDates(p_modelState)
        MyBase.DoInsert(p_modelState)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        AdjustFiscalYearDates(p_modelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    ''' <summary>
    ''' Every row of the first table must hold dates in both columns, since CType cannot convert
    ''' DBNull to Date.
    ''' </summary>
    Private Sub AdjustFiscalYearDates(p_modelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        For Each row As DataRow In ds.Tables(0).Rows
            Dim dtStart As Date = CType(row.Item("Fiscal_Year_Start_Date"), Date)
            Dim dtEnd As Date = CType(row.Item("Fiscal_Year_End_Date"), Date)

            ' a potential formatted value has been entered by the user
            row.Item("Fiscal_Year_Start_Date") = dtStart.Date
            ' Moves the end to the last second of its day so the range covers the whole final day.
            ' For example, an end entered as 14:05 becomes 23:59:59 of that same day.
            row.Item("Fiscal_Year_End_Date") = dtEnd.Date.AddDays(1).AddSeconds(-1)
        Next
    End Sub


End Class

Public Class CurrencyExchangeRateType
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared m_actionClass As Common.Actions.CurrencyExchangeRateType

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.CurrencyExchangeRateType
        Dim objReturn As New DAOBaseHelper(CType(m_actionClass, CoreBase.ActionBase.IActionClass), "Currency Exchange Rate Type")

        objReturn.SourceSchema = New CAIRS.Common.Schema.CurrencyExchangeRateType


        objReturn.Displays.InsertUpdate = "CurrencyExchangeRateType.InsertUpdate"

        objReturn.Displays.ListClass = New Common.Display.Keys.CurrencyExchangeRateType.DisplayList


        Return objReturn
    End Function


End Class
