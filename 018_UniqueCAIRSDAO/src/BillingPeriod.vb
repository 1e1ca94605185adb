' Configures the shared DAOBase for billing periods and overrides several of its steps. Three
' custom list action keys go to the base DoList with their own display classes. After the base
' fills the DataSet, the standard list and select results get their start and end date columns
' formatted as date and time. Starting an insert always loads the customer-payable cycle plan into
' the model. The "Use Enhanced Customer Codes" standard then chooses between loading fiscal years
' and last periods, or deferring to the base. Inserting writes the DTO directly and returns its
' GUID.
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase
Imports Unique.DTO
Imports Unique.Framework.Billing.CyclePlan
Imports Unique.Framework.Billing.Dynamic.Setup
Imports Unique.Framework.SystemSetting
Imports Unique.Utilities

Public Class BillingPeriod
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BillingPeriod
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New CAIRS.Common.Actions.BillingPeriod
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Billing Period")

        h.SourceSchema = New Common.Schema.BillingPeriod
        h.Displays.InsertUpdate = "BillingPeriod.InsertUpdate"
        h.Displays.ListClass = New Common.Display.Keys.BillingPeriod.DisplayList

        Return h
    End Function

    ''' <summary>
    ''' Each summary or status list key maps to a dedicated display class; any key not matched here
    ''' is left to the base implementation.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "BillingPeriod.LIST.BillingSummary"
                DoListBillingSummary(p_modelState)
            Case "BillingPeriod.LIST.FundingSummary"
                DoListFundingSummary(p_modelState)
            Case "BillingPeriod.LIST.EmailStatus"
                DoListEmailStatus(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListEmailStatus(p_modelState As ModelState)
        DoList(p_modelState, New Common.Display.Keys.BillingPeriod.DisplayListEmailStatus(), True)
    End Sub

    Private Sub DoListFundingSummary(p_modelState As ModelState)
        DoList(p_modelState, New Common.Display.Keys.BillingPeriod.DisplayListFundingSummary(), True)
    End Sub

    Private Sub DoListBillingSummary(p_modelState As ModelState)
        DoList(p_modelState, New Common.Display.Keys.BillingPeriod.DisplayListBillingSummary(), True)
    End Sub

    ''' <summary>
    ''' Relies on the base having stored a DataSet under "DataSet". Only the first table is
    ''' formatted, using column names from the list display's schema reference.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)
        MyBase.DoList(p_modelState)
        Dim dt = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        Dim d As New Common.Display.Keys.BillingPeriod.DisplayList
        SetDisplayDataAndTime(dt, d.SchemaRef)

    End Sub

    ''' <summary>
    ''' Uses the insert/update display's schema instead, so the SetDisplayDataAndTime overload is
    ''' chosen by the type of that SchemaRef.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As ModelState)
        MyBase.DoSelect(p_modelState)
        Dim dt = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)
        Dim d As New Common.Display.Keys.BillingPeriod.DisplayInsertUpdate
        SetDisplayDataAndTime(dt, d.SchemaRef)
    End Sub

    Private Sub SetDisplayDataAndTime(dt As DataTable, schemaRef As View.BillingPeriodMenuListView)
        SetDisplayDataAndTime(dt, schemaRef.Fn(CAIRS.Common.Schema.View.BillingPeriodMenuListView.Fields.Billing_Start_Date))
        SetDisplayDataAndTime(dt, schemaRef.Fn(CAIRS.Common.Schema.View.BillingPeriodMenuListView.Fields.Billing_End_Date))
    End Sub

    Private Sub SetDisplayDataAndTime(dt As DataTable, schemaRef As Common.Schema.BillingPeriod)
        SetDisplayDataAndTime(dt, schemaRef.Fn(CAIRS.Common.Schema.BillingPeriod.Fields.Billing_Start_Date))
        SetDisplayDataAndTime(dt, schemaRef.Fn(CAIRS.Common.Schema.BillingPeriod.Fields.Billing_End_Date))
    End Sub

    ''' <summary>
    ''' The column named fn must exist in dt, because its format is set directly through
    ''' dt.Columns(fn).
    ''' </summary>
    Private Sub SetDisplayDataAndTime(dt As DataTable, fn As String)
        dt.Columns(fn).SetColumnDataFormat(CoreBase.Binding.ADONet.Properties.DataFormat.DateAndTime)
    End Sub

    ''' <summary>
    ''' Builds a separate model keyed with the insert-begin action, so the selection helper gets the
    ''' same cycle plan that DoInsertBegin loads.
    ''' </summary>
    Private Function InitBillingPeriodSelectionHelper() As BillingPeriodSelectionHelper
        Dim ms As New ModelState(m_actionClass.InsertBeginKey)
        InitBillingPeriodSelectionHelperModel(ms)
        Return New BillingPeriodSelectionHelper(ms)
    End Function

    Private Sub InitBillingPeriodSelectionHelperModel(p_modelState As ModelState)
        'Load Billing Cycle work in DS
        Dim cycleLoader As New Unique.CAIRS.Common.Helpers.DAOCore.Billing.CyclePlanLoader(Common.Schema.BillingAccount.Account_Type.Customer_Payable)
        Dim BillingCyclePlan = cycleLoader.LoadAsDataSet

        p_modelState.HashTable("BillingCyclePlan") = BillingCyclePlan
    End Sub

    ''' <summary>
    ''' The cycle plan is loaded before the setting check so both branches have it. The standard
    ''' defaults to False when absent, so the base DoInsertBegin runs unless the standard is
    ''' enabled.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
        InitBillingPeriodSelectionHelperModel(p_modelState)

        If LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            AddFiscalYearDTOListToModel(p_modelState)
            AddLastBillingPeriodsToModel(p_modelState)
        Else
            MyBase.DoInsertBegin(p_modelState)
        End If
    End Sub

    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        ' Expects a BillingPeriod DTOBasic under "DTOSingle"; the CType cast throws if another
        ' type is stored there.
        Dim dto As Table.BillingPeriod.DTOBasic = CType(p_modelState.HashTable("DTOSingle"), Table.BillingPeriod.DTOBasic)

        Using c As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Table.BillingPeriod.DTOBasic)
            c.Insert(dto)
        End Using

        ' The GUID is read from the DTO after the insert and handed back through the model.
        p_modelState.HashTable("GUID") = dto.GUID

    End Sub

    ''' <summary>
    ''' Friend and Shared, so other code in the assembly can fill the fiscal-year list without an
    ''' instance. Sorting by start date descending puts the newest fiscal year first.
    ''' </summary>
    Friend Overloads Shared Sub AddFiscalYearDTOListToModel(p_modelState As ModelState)
        Dim argsBase = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        argsBase.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(CAIRS.Common.Schema.BillingFiscalYear.Fields.Fiscal_Year_Start_Date.ToString(),
                                                                                          Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Descending))
        Using c As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Table.BillingFiscalYear.DTOBasic)(argsBase)
            Dim fyList = c.LoadAll
            p_modelState.HashTable("BillingFiscalYear") = fyList
        End Using
    End Sub

    Private Sub AddLastBillingPeriodsToModel(p_modelState As ModelState)
        Using c As New ListLastBillingPeriodByFiscalYearGUID()
            p_modelState.HashTable("DTOList") = c.LoadData()
        End Using
    End Sub

End Class
