' Drives the service keys through WinServiceController.TransferControl on one fixture database and
' checks what each key leaves in its tables, using SQL read back through Scalar. The constructor
' sets the core manager first, because SignOut reads its Memory, then clears the sign-in and
' creates every table the tests touch; Dispose clears the sign-in again. xUnit builds a new class
' instance per test, so each test starts signed out, while the tables and their rows persist
' across the class's tests. Repairs go through QueueAndRunRepair, and the billing tests seed their
' rows under the shared Run identifier.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' Service jobs that used to end in a stand-in: the CES repair runner's two dynamic billing repairs
''' (queued as the client queues them), the preventive maintenance job component lists, the overdue
''' account manager and the Cisco phone list, each through its key on the test database.
''' </summary>
Public Class ServiceJobTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase
    ''' <summary>
    ''' Run is the BillingRunGUID of every seeded call, charge and transfer, and also the invoice
    ''' and import file GUID of the calls, so all of them belong to one billing run.
    ''' </summary>
    Private Shared ReadOnly Run As Guid = New Guid("22222222-0000-0000-0000-000000000001")

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' This must follow the core manager assignment above, since SignOut reads
        ' CoreManager.Value.Memory.
        SignOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "SwitchConnection", "UserSettings",
                        "CESRepairQueue", "BillingPeriodImportedCalls", "BillingPeriodImportedCharges", "BillingPeriodImportedTransfer",
                        "BillingAccount", "PreventiveMaintenanceJobAccountAssoc", "LatePaymentActions", "LatePaymentActionHistory", "AddressType",
                        "CollectSource", "CollectSession", "CollectBlock", "CollectRawRecord", "CollectBlockLastProcessed", "CollectMatchAssoc", "CollectErrorLog",
                        "MatchSource", "MatchPattern", "MatchPatternLine", "MatchPatternLineCriteria", "MatchPatternField", "MatchPatternIndirectField", "MatchPatternIndirectCriteria", "MatchDisjointedRecord",
                        "CallRecord", "UCE_RepriceCalls_Request", "UCE_CallTypes", "UCE_CallPricingGroup", "UCE_CallPricingSwitchAssoc", "UCE_CallTypePricing", "UCE_DialCodes", "UCE_CallDialRateZoneAssoc", "UCE_ZoneTimes", "UCE_Rates")
    End Sub

    ''' <summary>A signed-in user belongs to one class's database: each test signs in afresh.</summary>
    Private Shared Sub SignOut()
        ' The session entry is set to Nothing rather than removed.
        Unique.CoreBase.Root.CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SignOut()
    End Sub

    Private Function Scalar(sql As String) As Object
        Return DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Function

    ''' <summary>
    ''' The repair type goes in "Value" and the data-loss flag in "ReturnValue". The queue must be
    ''' empty on entry: the count is expected to be 1 after queuing and 0 after running. This holds
    ''' across tests because each run empties the queue.
    ''' </summary>
    Private Sub QueueAndRunRepair(repairType As Unique.DTO.Table.CESRepairQueue.RepairType, withDataLoss As Boolean)
        Dim queue As New ModelState("CESRepairs.UPDATE.InsertRepairRequest")
        queue.HashTable("Value") = repairType
        queue.HashTable("ReturnValue") = withDataLoss
        WinServiceController.TransferControl(queue, True, False)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM CESRepairQueue")))
        WinServiceController.TransferControl(New ModelState("CESRepairs.UPDATE.RunRepairs"), True, False)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM CESRepairQueue")))
    End Sub

    ''' <summary>
    ''' Cost is concatenated unquoted, so it must be a SQL numeric literal with a period as its
    ''' decimal point. The number and the called number are quoted text.
    ''' </summary>
    Private Sub AddCall(number As String, cost As String, called As String)
        Scalar("INSERT INTO BillingPeriodImportedCalls (GUID, BillingRunGUID, VendorInvoiceGUID, VendorImportFileGUID, OriginalCallRecordGUID, Extension, Vendor_Name, Invoice_Number, Invoice_Date, Call_Date_and_Time, Cost, ChargeType, BillingActionType, Is_Mission_Funded, Call_Type, Called_Number) " &
               "VALUES (NEWID(), '" & Run.ToString & "', '" & Run.ToString & "', '" & Run.ToString & "', NEWID(), '" & number & "', 'Carrier', 'INV1', '2026-11-30', '2026-11-02', " & cost & ", 3, 0, 0, 'LD', '" & called & "')")
    End Sub

    <Fact>
    Public Sub SummarizeRepairMovesCallsIntoAChargePerNumberAndATransferPerCall()
        ' Two calls from one extension: the charge for 5551000 is expected to total 1.25 + 2.50 =
        ' 3.75.
        AddCall("5551000", "1.25", "2125550001")
        AddCall("5551000", "2.50", "2125550002")

        QueueAndRunRepair(Unique.DTO.Table.CESRepairQueue.RepairType.SummarizeAndTransferCalls, False)

        ' The count covers the whole table; no other test of the class seeds imported calls.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM BillingPeriodImportedCalls")))
        Assert.Equal(3.75D, CDec(Scalar("SELECT Cost FROM BillingPeriodImportedCharges WHERE Item_Number_or_Name = '5551000'")))
        ' The join counts the transfers whose OriginalChargeGUID points at the 5551000 charge: 2,
        ' one per summarized call.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM BillingPeriodImportedTransfer t JOIN BillingPeriodImportedCharges c ON c.GUID = t.OriginalChargeGUID WHERE c.Item_Number_or_Name = '5551000'")))
    End Sub

    <Fact>
    Public Sub RelinkRepairLinksUnlinkedTransfersAndGivesChargesWithoutOneATransfer()
        ' charge and lone are seeded as charges below, and orphan as a transfer.
        Dim charge As Guid = Guid.NewGuid, lone As Guid = Guid.NewGuid, orphan As Guid = Guid.NewGuid
        For Each c In {Tuple.Create(charge, "5553000"), Tuple.Create(lone, "5554000")}
            Scalar("INSERT INTO BillingPeriodImportedCharges (GUID, BillingRunGUID, VendorInvoiceGUID, VendorImportFileGUID, OriginalCallChargeGUID, Item_Number_or_Name, Vendor_Name, Invoice_Number, Invoice_Date, Cost, ChargeType, BillingActionType, Is_Mission_Funded) " &
                   "VALUES ('" & c.Item1.ToString & "', '" & Run.ToString & "', NEWID(), NEWID(), NEWID(), '" & c.Item2 & "', 'Carrier', 'INV1', '2026-11-30', 1, 3, 0, 0)")
        Next
        ' The transfer carries number 5553000, but its OriginalChargeGUID is a new GUID that
        ' matches no charge. The 5554000 charge has no transfer at all.
        Scalar("INSERT INTO BillingPeriodImportedTransfer (GUID, BillingRunGUID, OriginalChargeGUID, Item_Number_or_Name, Cost) VALUES ('" & orphan.ToString & "', '" & Run.ToString & "', NEWID(), '5553000', 1)")

        QueueAndRunRepair(Unique.DTO.Table.CESRepairQueue.RepairType.RelinkBillingPeriodImportedTransfer, False)

        ' After the repair, the transfer points at the charge seeded with its number, 5553000.
        Assert.Equal(charge, DirectCast(Scalar("SELECT OriginalChargeGUID FROM BillingPeriodImportedTransfer WHERE GUID = '" & orphan.ToString & "'"), Guid))
        ' The charge that had no transfer is expected to get exactly one.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BillingPeriodImportedTransfer WHERE OriginalChargeGUID = '" & lone.ToString & "'")))
    End Sub

    <Fact>
    Public Sub PreventiveMaintenanceJobAccountsListTheJobsAccountsWithTheAccountDropdown()
        Dim job As Guid = Guid.NewGuid, account As Guid = Guid.NewGuid
        Scalar("INSERT INTO BillingAccount (GUID, Account_Number) VALUES ('" & account.ToString & "', 'ACC-7')")
        Scalar("INSERT INTO PreventiveMaintenanceJobAccountAssoc (GUID, PreventiveMaintenanceJobGUID, AccountGuid) VALUES (NEWID(), '" & job.ToString & "', '" & account.ToString & "')")
        Dim ms As New ModelState("PreventiveMaintenanceJobComponent.LIST.Accounts")
        ' The job's GUID selects its association rows.
        ms.HashTable("GUID") = job

        WinServiceController.TransferControl(ms, True, False)

        Dim ds As DataSet = DirectCast(ms.HashTable("DataSet"), DataSet)
        Assert.Equal(account, ds.Tables("PreventiveMaintenanceJobAccountAssoc").Rows.Cast(Of DataRow).Single()("AccountGuid"))
        ' The drop-down is read by position as the DataSet's second table, and its DataVALUE shows
        ' the account number rather than the GUID.
        Assert.Equal("ACC-7", ds.Tables(1).Rows.Cast(Of DataRow).Single()("DataVALUE"))
    End Sub

    <Fact>
    Public Sub OverdueAccountTakesTheActionsDueAndRecordsThem()
        ' The overdue views (AccountOverdueBalance and the two it consults) as tables holding their rows.
        Scalar("CREATE TABLE AccountOverdueBalance (GUID uniqueidentifier, Account_Number nvarchar(50), Due_Date datetime, Account_Type tinyint, Status tinyint, Statement_Balance decimal(19,4), " &
               "Total_Pending_Payment_Amount decimal(19,4), Amount_Past_Due decimal(19,4), Balance_After_Pending_Payments decimal(19,4), BilledHistoryGUID uniqueidentifier, Days_Past_Due bigint)")
        ' AccountLastOverdueActionDetail is created empty, so the account has no row there.
        Scalar("CREATE TABLE AccountLastOverdueActionDetail (GUID uniqueidentifier)")
        Scalar("CREATE TABLE AccountConsolidatedList (GUID uniqueidentifier, SubscriberGUID uniqueidentifier)")
        Dim account As Guid = Guid.NewGuid, action As Guid = Guid.NewGuid
        ' The account is 45 days past due, and the columns not named here stay null.
        Scalar("INSERT INTO AccountOverdueBalance (GUID, Account_Number, Account_Type, Status, Days_Past_Due) VALUES ('" & account.ToString & "', 'ACC-9', 0, 0, 45)")
        ' The action applies from 30 days, so at 45 days it is due. Its Action column stores the
        ' integer of the AssignAccount enum member.
        Scalar("INSERT INTO LatePaymentActions (GUID, Days_Past_Due, Action, Description) VALUES ('" & action.ToString & "', 30, " & CInt(Unique.CAIRS.Common.Schema.LatePaymentActions.Action.AssignAccount) & ", 'Assign')")

        WinServiceController.TransferControl(New ModelState("WindowService.ManageOverdueAccounts"), True, False)

        ' The history row links the account to the action taken.
        Assert.Equal(action, DirectCast(Scalar("SELECT LatePaymentActionGUID FROM LatePaymentActionHistory WHERE BillingAccountGUID = '" & account.ToString & "'"), Guid))
    End Sub

    <Fact>
    Public Sub ProcessRawDataSavesTheMatchedRecordsOfACollectSourceOnce()
        Dim source As Guid = Guid.NewGuid, session As Guid = Guid.NewGuid, block As Guid = Guid.NewGuid, match As Guid = Guid.NewGuid, pattern As Guid = Guid.NewGuid, line As Guid = Guid.NewGuid
        Scalar("INSERT INTO CollectSource (GUID, Collection_Source_Name) VALUES ('" & source.ToString & "', 'Raw')")
        Scalar("INSERT INTO CollectSession (GUID, CollectSourceGUID, CollectLocationGUID, Collection_Process_Name, Collection_Process_Version, Session_Start_Date) VALUES ('" & session.ToString & "', '" & source.ToString & "', NEWID(), 'upload', '1', '2026-12-01')")
        Scalar("INSERT INTO CollectBlock (GUID, CollectSessionGUID, Block_Sequence_Number, Block_Start_Date) VALUES ('" & block.ToString & "', '" & session.ToString & "', 1, '2026-12-01')")
        ' Of the three raw records, the criterion below keeps the two that begin with 'AT'.
        For Each raw In {"AT Mailing", "XX noise", "AT Billing"}
            ' Sequence numbers come from COUNT(*) + 1 over the whole table, giving 1, 2 and 3 when
            ' the table starts empty.
            Scalar("INSERT INTO CollectRawRecord (GUID, CollectBlockGUID, Collect_Date, Collected_Data, Record_Sequence_Number) VALUES (NEWID(), '" & block.ToString & "', '2026-12-01', '" & raw & "', (SELECT COUNT(*) + 1 FROM CollectRawRecord))")
        Next
        Scalar("INSERT INTO MatchSource (GUID, Match_Source_Name, Match_Source_Disabled, Match_Source_Data_Format, Destination_Table, Delimiter_Translation_Type, Existing_Record_Action) VALUES ('" & match.ToString & "', 'Types', 0, 0, 'AddressType', 0, 0)")
        Scalar("INSERT INTO MatchPattern (GUID, MatchSourceGUID, Pattern_Name, Match_Pattern_Order, Processed_Record_Type, Existing_Record_Action) VALUES ('" & pattern.ToString & "', '" & match.ToString & "', 'Type', 1, 0, 0)")
        Scalar("INSERT INTO MatchPatternLine (GUID, MatchPatternGUID, Line_Identifier_Name, Line_Number, Line_Sort_Order) VALUES ('" & line.ToString & "', '" & pattern.ToString & "', 'Type', 1, 1)")
        ' Match_Value 'AT' at position 1: "AT Mailing" and "AT Billing" match, and "XX noise" does
        ' not.
        Scalar("INSERT INTO MatchPatternLineCriteria (GUID, MatchPatternLineGUID, Match_Position, Match_Search_Type, Match_Value, Value_Translation_Type, Match_Sort_Order) VALUES (NEWID(), '" & line.ToString & "', 1, 'Equals', 'AT', 0, 1)")
        ' In "AT Mailing", positions 1 to 3 hold 'A', 'T' and a space, so a field starting at
        ' position 4, up to 20 characters long, reads "Mailing". The same rule gives "Billing".
        Scalar("INSERT INTO MatchPatternField (GUID, MatchPatternLineGUID, TableName, FieldName, Field_Start_Position, Data_Length, Field_Sort_Order) VALUES (NEWID(), '" & line.ToString & "', 'AddressType', 'Address_Type', 4, 20, 1)")
        ' This links the collect source to the match source, so its raw records are read with the
        ' pattern above.
        Scalar("INSERT INTO CollectMatchAssoc (GUID, CollectSourceGUID, MatchSourceGUID) VALUES (NEWID(), '" & source.ToString & "', '" & match.ToString & "')")

        WinServiceController.TransferControl(New ModelState("WindowService.ProcessRawData"), True, False)
        ' A second run over the same data: the checks below expect no further rows.
        WinServiceController.TransferControl(New ModelState("WindowService.ProcessRawData"), True, False)

        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM AddressType WHERE Address_Type IN ('Mailing', 'Billing')")))
        ' 3 is the sequence number of the last raw record, kept per block in
        ' CollectBlockLastProcessed.
        Assert.Equal(3L, CLng(Scalar("SELECT Last_Record_Sequence FROM CollectBlockLastProcessed WHERE CollectBlockGUID = '" & block.ToString & "'")))
    End Sub

    <Fact>
    Public Sub RepriceRequestPricesTheCallsOfAPricingGroupSwitchAndCountsTheOthersSkipped()
        Dim switchGuid As Guid = Guid.NewGuid, callType As Guid = Guid.NewGuid, group As Guid = Guid.NewGuid, codes As Guid = Guid.NewGuid, priced As Guid = Guid.NewGuid
        ' The floating columns as the creator makes them (the test tables hold them as decimal).
        Scalar("ALTER TABLE CallRecord ALTER COLUMN Duration float")
        Scalar("ALTER TABLE UCE_CallTypePricing ALTER COLUMN First_Cost real")
        Scalar("ALTER TABLE UCE_CallTypePricing ALTER COLUMN Other_Cost real")
        ' Here the 'Call Pricing Source' setting is PricingGroup. The calls carry only a
        ' SwitchGUID, which UCE_CallPricingSwitchAssoc links to the group.
        Scalar("INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value, Data_Type, Min_Number_Value, Max_Number_Value, Category) VALUES (NEWID(), 'Call Pricing Source', 'PricingGroup', 0, 0, 0, 0)")
        Scalar("INSERT INTO UCE_CallTypes (GUID, Call_Type) VALUES ('" & callType.ToString & "', 'LD')")
        Scalar("INSERT INTO UCE_CallPricingGroup (GUID, Call_Pricing_Group) VALUES ('" & group.ToString & "', 'Main')")
        Scalar("INSERT INTO UCE_CallPricingSwitchAssoc (SwitchGUID, CallPricingGroupGUID) VALUES ('" & switchGuid.ToString & "', '" & group.ToString & "')")
        ' Dial code 212 begins the called number 2125551234, and the priced call is expected to
        ' take its City, New York.
        Scalar("INSERT INTO UCE_DialCodes (GUID, DialCodesGroupGUID, Code, Abbv, Country, State, City) VALUES (NEWID(), '" & codes.ToString & "', '212', 'NY', 'USA', 'NY', 'New York')")
        Scalar("INSERT INTO UCE_CallTypePricing (GUID, CallTypeGUID, CallPricingGroupGUID, First_Period, First_Cost, Other_Period, Other_Cost, Grace_Time, Adjustment, DialCodesGroupGUID, Use_Zone_Billing) " &
               "VALUES (NEWID(), '" & callType.ToString & "', '" & group.ToString & "', 60, 10, 30, 5, 5, 0, '" & codes.ToString & "', 0)")
        ' The request starts with Status 0 and empty parameters. The run is expected to leave
        ' Status 1, one updated call and one skipped call.
        Scalar("INSERT INTO UCE_RepriceCalls_Request (GUID, Date_Time, Status, Reprice_Parameters) VALUES (NEWID(), '2026-12-15', 0, '')")
        ' The LD call has a type and a pricing row in the group. The Local call has neither a
        ' UCE_CallTypes row nor a pricing row, so it is the one counted as skipped.
        For Each c In {Tuple.Create(priced, "LD", "2125551234"), Tuple.Create(Guid.NewGuid, "Local", "5551234")}
            Scalar("INSERT INTO CallRecord (GUID, Call_Type, Cost, SwitchGUID, Call_Date, Duration, Is_Priced, Extension, Called_Number) VALUES ('" & c.Item1.ToString & "', '" & c.Item2 & "', 0, '" & switchGuid.ToString & "', '2026-12-01', 1.5, 0, '5551000', '" & c.Item3 & "')")
        Next

        WinServiceController.TransferControl(New ModelState("WindowService.UPDATE.RepriceCalls"), True, False)

        Assert.Equal("0.1500|New York", Scalar("SELECT CAST(Cost AS nvarchar(20)) + '|' + City FROM CallRecord WHERE GUID = '" & priced.ToString & "'"))
        ' Concatenating the three columns checks them in one query.
        Assert.Equal("1|1|1", Scalar("SELECT CAST(Status AS nvarchar(3)) + '|' + CAST(Records_Updated AS nvarchar(9)) + '|' + CAST(Records_Skipped AS nvarchar(9)) FROM UCE_RepriceCalls_Request"))
    End Sub

    <Fact>
    Public Sub CiscoPhoneListLoadsTheSwitchAndStopsAtItsAxlQuery()
        Dim switchGuid As Guid = Guid.NewGuid
        ' The switch is seeded with its name only.
        Scalar("INSERT INTO Switch (GUID, Switch_Name) VALUES ('" & switchGuid.ToString & "', 'CUCM East')")
        Dim ms As New ModelState("CiscoSync.LIST.Unfiltered")
        ms.HashTable("SwitchGUID") = switchGuid

        ' ThrowsAny accepts any exception type, including derived ones.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() WinServiceController.TransferControl(ms, True, False))

        ' ex.ToString includes inner exceptions and the stack, so the expected text may come from
        ' an inner exception.
        Assert.Contains("'CUCM East' can't be reached", ex.ToString)
    End Sub

End Class
