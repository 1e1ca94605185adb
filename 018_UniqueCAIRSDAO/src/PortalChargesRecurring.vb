' Reads and lists recurring billed charges on top of DAOBase. The Shared Settings function ties
' the class to the EquipmentServiceBilledRecurring schema, its sort fields and its display keys
' before the base constructor runs. ManageCustomActionKey sends each action key to a handler, and
' the handlers take one of two paths. One builds and runs a grouped SQL command directly. The
' others build an AND group of GUID and date criteria and pass it to the base DoList with a named
' display. Inputs and results pass through p_modelState.HashTable, under keys such as
' "BillingPeriodGUID", "SubscriberGUID", "FromDate", "ToDate" and "DataSet".
Option Strict On
Option Explicit On

Imports Unique.CoreBase.Binding.ADONet.Properties
Imports Unique.Utilities
Imports Unique.CUtil
Imports System.Guid
Imports System.Data
Imports System.Data.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View


Partial Public Class PortalChargesRecurring
    Inherits DAOBase

#Region " NewSettings "

    Public Sub New()
        ' Settings must be Shared because an argument to MyBase.New cannot use instance members.
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        ' InsertUpdate and List use the same display key. .Self hands back the configured helper
        ' so it can be returned from inside the With block.
        With New DAOBase.DAOBaseHelper(New Unique.CAIRS.Common.Actions.PortalChargesRecurring, "Bill Total")
            .ParentGuidFieldName = EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID.ToString
            .PrimarySortField = EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID.ToString
            .SecondarySortField = EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name.ToString
            .SourceSchema = New EquipmentServiceBilledRecurring
            .Displays.InsertUpdate = "PortalChargesRecurring.List"
            .Displays.List = "PortalChargesRecurring.List"
            Return .Self
        End With
    End Function

#End Region
#Region "CustomActions"

    ''' <summary>
    ''' The base list runs first so the "DataSet" entry exists. Only after that are captions and
    ''' column formats applied to the loaded table.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        MyBase.DoList(p_modelState)

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dtEquip As DataTable

        ' Captions are set whenever the table exists, even when it has no rows.
        If ds.Tables.Contains("EquipmentServiceBilledRecurring") Then
            dtEquip = ds.Tables("EquipmentServiceBilledRecurring")
            UpdateCaptionsForRecurringCharges(dtEquip)
        End If

        ' dtEquip stays Nothing when the table is absent. In that case, or when the dataset has no
        ' rows, formatting is skipped.
        If dtEquip Is Nothing OrElse Utilities.ADOMod.IsDatasetWithRows(ds) = False Then Exit Sub

        Dim equipSchema As New EquipmentServiceBilledRecurring
        ' The formats are keyed by DataColumn: Quantity shows as an integer and the charge amount
        ' as currency.
        Properties.ColumnDataFormat(dtEquip.Columns(equipSchema.Fn(EquipmentServiceBilledRecurring.Fields.Quantity))) = DataFormat.Integer
        Properties.ColumnDataFormat(dtEquip.Columns(equipSchema.FnChargeAmount)) = DataFormat.Currency
    End Sub

    ''' <summary>
    ''' Each caption is set only if its column exists, so a table without one of these columns is
    ''' left as it is.
    ''' </summary>
    Private Sub UpdateCaptionsForRecurringCharges(ByVal dtEquip As DataTable)
        SetColumnCaptionIfColumnExists(dtEquip, EquipmentServiceBilledRecurring.Fields.ReimbursableChargeAmount.ToString, "Reimbursable Recurring Charge")
        SetColumnCaptionIfColumnExists(dtEquip, EquipmentServiceBilledRecurring.Fields.MissionFundedChargeAmount.ToString, "Mission Funded Recurring Charge")
    End Sub

    ''' <summary>
    ''' The parent search is added before the base summary runs so that it is in place when the
    ''' summary query is built. It uses the List display, the BilledHistoryGUID parent field and the
    ''' "GUID" key.
    ''' </summary>
    Protected Overrides Sub DoSummaryList(p_modelState As ModelState)
        DoSummaryList_AddParentSearch(p_modelState, m_settings.Displays.List, m_settings.ParentGuidFieldName, "GUID")
        MyBase.DoSummaryList(p_modelState)
    End Sub

    ''' <summary>
    ''' Adds a SUM of the charge column to the base select list. For example, a base list of "A,B"
    ''' becomes "A,B,SUM(&lt;charge&gt;) AS Total_Charges". The column is wrapped in SUM because it
    ''' is not one of the group-by fields.
    ''' </summary>
    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(p_modelState As ModelState, groupByFields As String, displayKey As String) As String
        Dim equipSchema As New EquipmentServiceBilledRecurring
        Const c_bc As String = "Total_Charges"
        Dim str As String = MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey) & "," _
                            & "SUM(" & equipSchema.FnChargeAmount & ") AS " & c_bc
        Return str
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' Any action key that matches none of these cases falls through to the base handler.
        Select Case p_modelState.ActionKey
            Case "PortalChargesRecurring.LIST.GetRecurringCharges"
                Do_GetRecurringCharges(p_modelState)
            Case "PortalChargesRecurring.LIST.GetRecurringChargesForSMAllAcc"
                Do_GetRecurringChargesForSMAllAcc(p_modelState)
            Case "PortalChargesRecurring.LIST.GetRecurringChargesDetail"
                Do_GetRecurringChargesDetail(p_modelState)
            Case "PortalChargesRecurring.LIST.GetRecurringChargesDetailForSMAllAcc"
                Do_GetRecurringChargesDetailForSMAllAcc(p_modelState)
            Case "PortalChargesRecurring.LIST.GetRecurringChargesForShowAll"
                Do_GetRecurringChargesForShowAll(p_modelState)
            Case "PortalChargesRecurring.LIST.GetRecurringChargesDetailForShowAll"
                Do_GetRecurringChargesDetailForShowAll(p_modelState)
            Case "PortalChargesRecurring.LIST.SearchRecurringCharges"
                Do_SearchRecurringCharges(p_modelState)
            Case "PortalChargesRecurring.LIST.SearchRecurringChargesForAllAcc"
                Do_SearchRecurringChargesForAllAcc(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Runs its own command and stores the result without calling DoList. Because of that, the
    ''' captions and formats from the DoList override are not applied here.
    ''' </summary>
    Private Sub Do_GetRecurringCharges(modelState As ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        ' New Guid throws if the "BillingPeriodGUID" text is not a valid GUID.
        Dim billedHistoryGUID As New Guid(modelState.HashTable("BillingPeriodGUID").ToString())

        Dim cmd As DbCommand = GetRecurringChargesCommand(helper, billedHistoryGUID)
        Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
        modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Builds one row per distinct name and charge amount within a billing period, with quantities
    ''' summed. For example, two rows for the same item at the same charge, with quantities 2 and 3,
    ''' return one row with TotalQuantity 5. The column aliases borrow field names from other view
    ''' schemas so the result uses those column names.
    ''' </summary>
    Private Function GetRecurringChargesCommand(daoHelper As DAOHelper, billedHistoryGUID As Guid) As DbCommand
        Dim cb As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim eqSchema = New EquipmentServiceBilledRecurring

        cb.AddRawSQLText("SELECT " & eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID))
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name) & " AS " & PortalRecurringChargeDetail.Fields.Description.ToString)
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(eqSchema.FnChargeAmount & " AS " & View.PortalOneTimeChargeDetail.Fields.ItemCost.ToString)
        cb.AddCommaToSQLText()
        cb.AddRawSQLText("SUM(" & eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.Quantity) & ") AS " & View.PortalTCOOneTimeChargeSummary.Fields.TotalQuantity.ToString)
        cb.AddRawSQLText(" FROM " & eqSchema.TableName & " WHERE ")

        ' The billing period GUID goes into the SQL as a typed Guid value instead of being
        ' concatenated into the text.
        cb.AddSQLExpression(eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), " = ", eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), billedHistoryGUID, DbType.Guid, True)

        ' GROUP BY must list exactly the three selected columns that are not aggregated. If a
        ' column is added to the SELECT without also being added here, the query becomes invalid.
        cb.AddRawSQLText(" GROUP BY ")
        cb.AddRawSQLText(eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID))
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(eqSchema.Fn(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name))
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(eqSchema.FnChargeAmount)

        Return cb.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Selects summary rows for one subscriber whose bill period matches the given dates exactly.
    ''' </summary>
    Private Sub Do_GetRecurringChargesForSMAllAcc(p_modelState As ModelState)
        Dim subscrGUID As Guid
        Dim subschema As PortalTCORecurringChargeSummary

        subscrGUID = New Guid(p_modelState.HashTable("SubscriberGUID").ToString())

        subschema = New PortalTCORecurringChargeSummary()

        Dim criteria As Search.Group = New Search.Group(Search.SearchOperator.[AND])

        criteria.AddItemToSearch(New Search.Item(subschema.Fn(PortalTCORecurringChargeSummary.Fields.SubscriberGUID), "=", subscrGUID, DbType.Guid))
        ' The "=" operator requires exact equality with the stored date, so this is not a range
        ' filter. Convert.ToDateTime parses the text with the current culture.
        Dim fromDate As Date = Convert.ToDateTime(p_modelState.HashTable("FromDate").ToString())
        criteria.AddItemToSearch(New Search.Item(subschema.Fn(PortalTCORecurringChargeSummary.Fields.Bill_From_Date), "=", fromDate, DbType.DateTime))

        Dim toDate As Date = Convert.ToDateTime(p_modelState.HashTable("ToDate").ToString())
        criteria.AddItemToSearch(New Search.Item(subschema.Fn(PortalTCORecurringChargeSummary.Fields.Bill_To_Date), "=", toDate, DbType.DateTime))

        ' The criteria go to the base DoList under the subscriber summary display key.
        DoList(p_modelState, criteria, "PortalTCORecurringChargeSummary.List", String.Empty, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the subscriber summary, but the first criterion filters on BillingAccountGUID taken
    ''' from "AccountGUID", and the display is the WithAccount variant.
    ''' </summary>
    Private Sub Do_GetRecurringChargesForShowAll(p_modelState As ModelState)
        Dim accGUID As Guid
        Dim subschema As PortalTCORecurringChargeSummary

        accGUID = New Guid(p_modelState.HashTable("AccountGUID").ToString())

        subschema = New PortalTCORecurringChargeSummary()

        Dim criteria As Search.Group = New Search.Group(Search.SearchOperator.[AND])

        criteria.AddItemToSearch(New Search.Item(subschema.Fn(PortalTCORecurringChargeSummary.Fields.BillingAccountGUID), "=", accGUID, DbType.Guid))
        Dim fromDate As Date = Convert.ToDateTime(p_modelState.HashTable("FromDate").ToString())
        criteria.AddItemToSearch(New Search.Item(subschema.Fn(PortalTCORecurringChargeSummary.Fields.Bill_From_Date), "=", fromDate, DbType.DateTime))

        Dim toDate As Date = Convert.ToDateTime(p_modelState.HashTable("ToDate").ToString())
        criteria.AddItemToSearch(New Search.Item(subschema.Fn(PortalTCORecurringChargeSummary.Fields.Bill_To_Date), "=", toDate, DbType.DateTime))

        DoList(p_modelState, criteria, "PortalTCORecurringChargeSummary.List.WithAccount", String.Empty, Nothing)
    End Sub

    ''' <summary>
    ''' Lists detail rows for one billing period using the same "BillingPeriodGUID" key as
    ''' Do_GetRecurringCharges. Unlike that method, it goes through DoList with a detail display.
    ''' </summary>
    Private Sub Do_GetRecurringChargesDetail(p_modelState As ModelState)
        Dim detailGUID As Guid
        Dim equipschema As PortalRecurringChargeDetail

        detailGUID = New Guid(p_modelState.HashTable("BillingPeriodGUID").ToString())

        equipschema = New PortalRecurringChargeDetail

        Dim criteria As Search.Group = New Search.Group(Search.SearchOperator.[AND])

        criteria.AddItemToSearch(New Search.Item(equipschema.Fn(PortalRecurringChargeDetail.Fields.BilledHistoryGUID), "=", detailGUID, DbType.Guid))

        ' The override's formatting code only looks for the EquipmentServiceBilledRecurring table.
        ' Whether it applies here depends on which tables this display loads.
        DoList(p_modelState, criteria, "PortalRecurringChargeDetail.List", String.Empty, Nothing)


    End Sub


    ''' <summary>
    ''' Detail counterpart of the subscriber summary: it uses the same three criteria against the
    ''' PortalTCORecurringChargeDetail schema.
    ''' </summary>
    Private Sub Do_GetRecurringChargesDetailForSMAllAcc(p_modelState As ModelState)
        Dim servicecustomerGUID As Guid
        Dim schema As PortalTCORecurringChargeDetail

        servicecustomerGUID = New Guid(p_modelState.HashTable("SubscriberGUID").ToString())

        schema = New PortalTCORecurringChargeDetail()

        Dim criteria As Search.Group = New Search.Group(Search.SearchOperator.[AND])

        criteria.AddItemToSearch(New Search.Item(schema.Fn(PortalTCORecurringChargeDetail.Fields.SubscriberGUID), "=", servicecustomerGUID, DbType.Guid))
        Dim fromDate As Date = Convert.ToDateTime(p_modelState.HashTable("FromDate").ToString())
        criteria.AddItemToSearch(New Search.Item(schema.Fn(PortalTCORecurringChargeDetail.Fields.Bill_From_Date), "=", fromDate, DbType.DateTime))

        Dim toDate As Date = Convert.ToDateTime(p_modelState.HashTable("ToDate").ToString())
        criteria.AddItemToSearch(New Search.Item(schema.Fn(PortalTCORecurringChargeDetail.Fields.Bill_To_Date), "=", toDate, DbType.DateTime))
        DoList(p_modelState, criteria, "PortalTCORecurringChargeDetail.List", String.Empty, Nothing)

    End Sub

    ''' <summary>
    ''' Account-level detail list filtered on billing account plus exact bill-from and bill-to
    ''' dates.
    ''' </summary>
    Private Sub Do_GetRecurringChargesDetailForShowAll(p_modelState As ModelState)
        Dim backGUID As Guid
        Dim schema As PortalTCORecurringChargeDetail

        ' The BACGUID value is matched against the BillingAccountGUID field.
        backGUID = New Guid(p_modelState.HashTable("BACGUID").ToString())

        schema = New PortalTCORecurringChargeDetail()

        Dim criteria As Search.Group = New Search.Group(Search.SearchOperator.[AND])

        criteria.AddItemToSearch(New Search.Item(schema.Fn(PortalTCORecurringChargeDetail.Fields.BillingAccountGUID), "=", backGUID, DbType.Guid))
        Dim fromDate As Date = Convert.ToDateTime(p_modelState.HashTable("FromDate").ToString())
        criteria.AddItemToSearch(New Search.Item(schema.Fn(PortalTCORecurringChargeDetail.Fields.Bill_From_Date), "=", fromDate, DbType.DateTime))

        Dim toDate As Date = Convert.ToDateTime(p_modelState.HashTable("ToDate").ToString())
        criteria.AddItemToSearch(New Search.Item(schema.Fn(PortalTCORecurringChargeDetail.Fields.Bill_To_Date), "=", toDate, DbType.DateTime))
        ' The WithAccount display is used here, matching the account summary handler.
        DoList(p_modelState, criteria, "PortalTCORecurringChargeDetail.List.WithAccount", String.Empty, Nothing)

    End Sub

    ''' <summary>
    ''' Only non-empty search text is copied into "SearchController_SearchText". An empty value
    ''' leaves any earlier entry under that key untouched. The billing period detail list then runs
    ''' with the same model state.
    ''' </summary>
    Private Sub Do_SearchRecurringCharges(p_modelState As ModelState)
        Dim searchtext As String
        searchtext = p_modelState.HashTable("SearchText").ToString()
        If searchtext <> String.Empty Then
            p_modelState.HashTable("SearchController_SearchText") = searchtext
        End If

        Do_GetRecurringChargesDetail(p_modelState)
    End Sub

    ''' <summary>
    ''' Same search-text handling, but it delegates to the subscriber detail list, so
    ''' "SubscriberGUID", "FromDate" and "ToDate" must also be present.
    ''' </summary>
    Private Sub Do_SearchRecurringChargesForAllAcc(p_modelState As ModelState)
        Dim searchtext As String
        searchtext = p_modelState.HashTable("SearchText").ToString()
        If searchtext <> String.Empty Then
            p_modelState.HashTable("SearchController_SearchText") = searchtext
        End If

        Do_GetRecurringChargesDetailForSMAllAcc(p_modelState)
    End Sub

#End Region

End Class
