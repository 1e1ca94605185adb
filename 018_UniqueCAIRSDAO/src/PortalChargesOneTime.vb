' Serves portal one-time equipment and service charges from the billed one-time charges schema.
' Settings ties the base class to that schema, filtered and sorted by billed history. The DoList
' override post-processes the base result, renaming two revenue columns and setting date and
' currency formats, and the summary overrides add a billed-history parent filter and a charge
' total. ManageCustomActionKey routes eight list keys. One builds grouped SQL directly for a
' billing period, the others build AND searches over summary or detail views and call the base
' DoList, and the two search keys copy the search text before running a detail list.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions


Public Class PortalChargesOneTime
    Inherits DAOBase

#Region " Constructor "
    Public Sub New()
        MyBase.New(PortalChargesOneTime.Settings)
    End Sub
#End Region

#Region " Settings "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Setup Display settings
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Shared Function Settings() As DAOBaseHelper
        Dim dbh As New DAOBaseHelper(New Actions.PortalChargesOneTime, "Bill Total")

        dbh.ParentGuidFieldName = EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID.ToString()
        ' The primary sort is on the same billed history field used as parent, and item number or
        ' name then orders rows within each billed history.
        dbh.PrimarySortField = EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID.ToString()
        dbh.SecondarySortField = EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name.ToString()
        dbh.SourceSchema = New EquipmentServiceBilledOneTime()
        dbh.Displays.InsertUpdate = Keys.PortalChargesOneTime.List
        dbh.Displays.List = Keys.PortalChargesOneTime.List

        Return dbh
    End Function

#End Region

#Region " Do List "

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        ' The base list runs first and leaves its DataSet in the model state; everything below
        ' only adjusts that result.
        MyBase.DoList(p_modelState)

        Dim ds As Data.DataSet = p_modelState.HashTable(Utilities.ModelState.Key_DataSet)
        Dim dtEquip As Data.DataTable
        ' Captions change only when the one-time charges table is present in the result.
        If ds.Tables.Contains(Common.Schema.EquipmentServiceBilledOneTime.TblName) Then
            dtEquip = ds.Tables(Common.Schema.EquipmentServiceBilledOneTime.TblName)
            UpdateCaptionsForOneTimeCharges(dtEquip)
        End If

        ' Nothing is formatted when the table is missing or the DataSet has no rows.
        If dtEquip Is Nothing OrElse ADOMod.IsDatasetWithRows(ds) = False Then
            Exit Sub
        End If

        ' Binding: set column format
        Dim schema As New EquipmentServiceBilledOneTime()

        ' The install date displays as a date, and the charge amount (named through FnChargeAmount,
        ' not the Fields enum) as currency.
        Display.Properties.ColumnDataFormat(dtEquip.Columns(schema.Fn(EquipmentServiceBilledOneTime.Fields.Install_Date))) = Binding.ADONet.Properties.DataFormat.ShortDate
        Display.Properties.ColumnDataFormat(dtEquip.Columns(schema.FnChargeAmount)) = Binding.ADONet.Properties.DataFormat.Currency

    End Sub

    Private Sub UpdateCaptionsForOneTimeCharges(ByVal dtEquip As Data.DataTable)
        ' Gives the two revenue columns readable captions for display.
        SetColumnCaptionIfColumnExists(dtEquip, EquipmentServiceBilledOneTime.Fields.RevUpgradeReimburseOneTimeCharge.ToString(), "Reimbursable One-Time Charge")
        SetColumnCaptionIfColumnExists(dtEquip, EquipmentServiceBilledOneTime.Fields.RevUpgradeMissionFundedOneTimeCharge.ToString(), "Mission Funded One-Time Charge")
    End Sub

#End Region

#Region " Do Summary List "

    Protected Overrides Sub DoSummaryList(ByVal p_modelState As ModelState)
        ' The parent search on the billed history field is added before calling the base summary,
        ' so it is already in place when the base builds its query.
        DoSummaryList_AddParentSearch(p_modelState, m_settings.Displays.List, m_settings.ParentGuidFieldName, "GUID")

        MyBase.DoSummaryList(p_modelState)
    End Sub

    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(ByVal p_modelState As ModelState, _
        ByVal groupByFields As String, _
        ByVal displayKey As String) _
    As String
        Dim schema As New EquipmentServiceBilledOneTime()
        ' Appends a charge total to the base select list; for example, a base result of "A,B"
        ' becomes "A,B,SUM(<charge>) AS Total_Charges". The leading comma relies on the base
        ' returning at least one field.
        DoSummaryList_SelectClauseOverrideFields = MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey) &
            ",SUM(" & schema.FnChargeAmount & ") AS " & "Total_Charges"

    End Function
#End Region

#Region " Custom Actions "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Catches custom keys of the DAO
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks>
    ''' GETONETIME: Go to Do_GetOneTimeCharges.
    ''' SEARCHONETIME: Go to Do_SearchOneTimeCharges.
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        ' Only these eight keys are handled here; any other key goes to the base handler.
        Select Case p_modelState.ActionKey
            Case "PortalChargesOneTime.LIST.GetOneTimeCharges"

                Do_GetOneTimeCharges(p_modelState)

            Case "PortalChargesOneTime.LIST.GetOneTimeChargesForSMAllAcc"

                Do_GetOneTimeChargesForSMAllAcc(p_modelState)

            Case "PortalChargesOneTime.LIST.GetOneTimeChargesDetail"

                Do_GetOneTimeChargesDetail(p_modelState)

            Case "PortalChargesOneTime.LIST.GetOneTimeChargesDetailForSMAllAcc"

                Do_GetOneTimeChargesDetailForSMAllAcc(p_modelState)

            Case "PortalChargesOneTime.LIST.GetOneTimeChargesForShowAll"

                Do_GetOneTimeChargesForShowAll(p_modelState)

            Case "PortalChargesOneTime.LIST.GetOneTimeChargesDetailForShowAll"

                Do_GetOneTimeChargesDetailForShowAll(p_modelState)

            Case "PortalChargesOneTime.LIST.SearchOneTimeCharges"

                Do_SearchOneTimeCharges(p_modelState)

            Case "PortalChargesOneTime.LIST.SearchOneTimeChargesForAllAcc"

                Do_SearchOneTimeChargesForAllAcc(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

#End Region

#Region " Get and search "

    Private Sub Do_GetOneTimeCharges(ByVal modelState As ModelState)
        ' Unlike the other paths, this one runs its own SQL and stores the result directly instead
        ' of going through a DoList overload.
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        ' The billing period GUID is read under the literal key "BillingPeriodGUID"; a missing
        ' entry or malformed GUID throws.
        Dim billingPeriodGUID As Guid = New Guid(modelState.HashTable("BillingPeriodGUID").ToString())

        Dim dbCmd As Data.Common.DbCommand = GetOneTimeChargesCommand(daoHelper, billingPeriodGUID)

        Dim ds As Data.DataSet = daoHelper.DB.ExecuteDataSet(dbCmd)

        ' The DataSet is stored under the literal "DataSet" key for the caller to pick up.
        modelState.HashTable.Add("DataSet", ds)

    End Sub

    ' Find out the Equipment One-Time charges for a particular billing period
    Private Function GetOneTimeChargesCommand(
        ByVal daoHelper As DAOHelper,
        ByVal billingPeriodGUID As Guid) _
    As Data.Common.DbCommand

        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim sc As New Schema.EquipmentServiceBilledOneTime

        ' Builds SELECT billing period, description AS Description, charge AS ItemCost,
        ' SUM(quantity) AS TotalQuantity FROM the table WHERE the billing period matches. The
        ' aliases come from the detail and summary schema field enums.
        commandBuilder.AddRawSQLText("SELECT " & sc.Fn(EquipmentServiceBilledOneTime.Fields.BillingPeriodGUID))
        commandBuilder.AddCommaToSQLText()
        commandBuilder.AddRawSQLText(sc.Fn(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Description) & " AS " & PortalOneTimeChargeDetail.Fields.Description.ToString)
        commandBuilder.AddCommaToSQLText()
        commandBuilder.AddRawSQLText(sc.FnChargeAmount & " AS " & PortalOneTimeChargeDetail.Fields.ItemCost.ToString)
        commandBuilder.AddCommaToSQLText()
        commandBuilder.AddRawSQLText("SUM(" & sc.Fn(EquipmentServiceBilledOneTime.Fields.Quantity) & ") AS " & PortalTCOOneTimeChargeSummary.Fields.TotalQuantity.ToString())
        commandBuilder.AddRawSQLText(" FROM " & sc.TableName & " WHERE ")
        commandBuilder.AddSQLExpression(sc.Fn(EquipmentServiceBilledOneTime.Fields.BillingPeriodGUID), " = ", sc.Fn(EquipmentServiceBilledOneTime.Fields.BillingPeriodGUID, False), billingPeriodGUID, Data.DbType.Guid)
        ' Every non-summed select column must also appear here, or the query fails. For example,
        ' two rows for the same description at charge 50 with quantities 2 and 3 become one row
        ' with TotalQuantity 5, while the same description at charge 60 stays a separate row.
        commandBuilder.AddRawSQLText(" GROUP BY ")
        commandBuilder.AddRawSQLText(sc.Fn(EquipmentServiceBilledOneTime.Fields.BillingPeriodGUID))
        commandBuilder.AddCommaToSQLText()
        commandBuilder.AddRawSQLText(sc.Fn(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Description))
        commandBuilder.AddCommaToSQLText()
        commandBuilder.AddRawSQLText(sc.FnChargeAmount)

        Return commandBuilder.BuildDbCommand()
    End Function

    Private Sub Do_GetOneTimeChargesForSMAllAcc(ByVal p_modelState As ModelState)

        ' Subscriber GUID and dates come from keys defined on the TCO summary view; the dates are
        ' parsed with Convert.ToDateTime under the current culture and throw on unreadable text.
        Dim subscriberGUID As New Guid(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeSummary.SubscriberGuid).ToString)
        Dim fromDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeSummary.FromDate).ToString())
        Dim toDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeSummary.ToDate).ToString())

        Dim sc As New PortalTCOOneTimeChargeSummary
        ' The three conditions are ANDed and each is an exact equality, so only summaries whose
        ' bill from and bill to dates equal the supplied values will match.
        Dim searchGrp As New Group(SearchOperator.[AND])
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeSummary.Fields.SubscriberGuid), "=", subscriberGUID, Data.DbType.Guid))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeSummary.Fields.Bill_From_Date), "=", fromDate, Data.DbType.DateTime))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeSummary.Fields.Bill_To_Date), "=", toDate, Data.DbType.DateTime))
        DoList(p_modelState, searchGrp, Keys.PortalTCOOneTimeChargeSummary.List, Nothing)

    End Sub

    Private Sub Do_GetOneTimeChargesForShowAll(ByVal p_modelState As ModelState)

        ' Same as the subscriber variant, but filtered on billing account GUID and listed with the
        ' display that carries the account GUID.
        Dim accountGUID As New Guid(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeSummary.AccountGuid).ToString)
        Dim fromDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeSummary.FromDate).ToString())
        Dim toDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeSummary.ToDate).ToString())

        Dim sc As New PortalTCOOneTimeChargeSummary
        Dim searchGrp As New Group(SearchOperator.[AND])
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeSummary.Fields.BillingAccountGUID), "=", accountGUID, Data.DbType.Guid))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeSummary.Fields.Bill_From_Date), "=", fromDate, Data.DbType.DateTime))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeSummary.Fields.Bill_To_Date), "=", toDate, Data.DbType.DateTime))
        DoList(p_modelState, searchGrp, Keys.PortalTCOOneTimeChargeSummary.ListWithAccountGuid, Nothing)
    End Sub

    Private Sub Do_GetOneTimeChargesDetail(ByVal p_modelState As ModelState)
        ' The GUID read under SearchByID is compared with the detail view's billed history column.
        Dim billingPeriodGUID As Guid = New Guid(p_modelState.HashTable.Item(View.PortalOneTimeChargeDetail.SearchByID).ToString())
        Dim sc As New PortalOneTimeChargeDetail
        Dim searchGrp As New Group(SearchOperator.[AND])
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalOneTimeChargeDetail.Fields.BilledHistoryGUID), "=", billingPeriodGUID, Data.DbType.Guid))
        DoList(p_modelState, searchGrp, Keys.PortalOneTimeChargeDetail.List, Nothing)
    End Sub

    Private Sub Do_GetOneTimeChargesDetailForSMAllAcc(ByVal p_modelState As ModelState)
        ' Detail counterpart of the subscriber summary, with the same subscriber and exact-date
        ' filter applied over the TCO detail view.
        Dim subsAcctGuid As New Guid(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeDetail.SubscriberGuid).ToString)
        Dim fromDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeDetail.FromDate).ToString())
        Dim toDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeDetail.ToDate).ToString())

        Dim sc As New PortalTCOOneTimeChargeDetail
        Dim searchGrp As New Group(SearchOperator.[AND])
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeDetail.Fields.SubscriberGuid), "=", subsAcctGuid, Data.DbType.Guid))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeDetail.Fields.Bill_From_Date), "=", fromDate, Data.DbType.DateTime))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeDetail.Fields.Bill_To_Date), "=", toDate, Data.DbType.DateTime))
        DoList(p_modelState, searchGrp, Keys.PortalTCOOneTimeChargeDetail.List, Nothing)
    End Sub

    Private Sub Do_GetOneTimeChargesDetailForShowAll(ByVal p_modelState As ModelState)
        ' Detail counterpart of the account summary, filtered on billing account GUID and listed
        ' with the account-GUID display.
        Dim bacGuid As New Guid(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeDetail.BACGuid).ToString)
        Dim fromDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeDetail.FromDate).ToString())
        Dim toDate As DateTime = Convert.ToDateTime(p_modelState.HashTable.Item(View.PortalTCOOneTimeChargeDetail.ToDate).ToString())

        Dim sc As New PortalTCOOneTimeChargeDetail
        Dim searchGrp As New Group(SearchOperator.[AND])
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeDetail.Fields.BillingAccountGUID), "=", bacGuid, Data.DbType.Guid))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeDetail.Fields.Bill_From_Date), "=", fromDate, Data.DbType.DateTime))
        searchGrp.AddItemToSearch(New Search.Item(sc.Fn(PortalTCOOneTimeChargeDetail.Fields.Bill_To_Date), "=", toDate, Data.DbType.DateTime))
        DoList(p_modelState, searchGrp, Keys.PortalTCOOneTimeChargeDetail.ListWithAccountGuid, Nothing)
    End Sub

    Private Sub Do_SearchOneTimeCharges(ByVal p_modelState As ModelState)

        ' SearchText must be present. An empty value leaves any existing
        ' SearchController_SearchText entry unchanged, while a non-empty one replaces it before
        ' the detail list runs.
        Dim searchText As String = p_modelState.HashTable("SearchText").ToString()
        If searchText <> String.Empty Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If

        ' The search reuses the billed-history detail list, so the model state must also carry the
        ' SearchByID GUID.
        Do_GetOneTimeChargesDetail(p_modelState)
    End Sub

    Private Sub Do_SearchOneTimeChargesForAllAcc(ByVal p_modelState As ModelState)
        Dim searchText As String = p_modelState.HashTable("SearchText").ToString()
        If searchText <> String.Empty Then
            p_modelState.HashTable("SearchController_SearchText") = searchText
        End If

        ' This runs the subscriber detail list, so the subscriber GUID and both dates must also be
        ' present.
        Do_GetOneTimeChargesDetailForSMAllAcc(p_modelState)
    End Sub

#End Region

End Class
