' Handles four request actions on call-pricing tables. Two actions build dial-code associations in
' memory and save them. The other two import pricing data that arrives as DataSets. ProcessRequest
' picks a worker by the action key. The two association workers add rows to a table returned by
' GetUCE_CallDialRateZoneAssoc_Blank and save them all in one adapter Update. The import workers
' walk DataTable rows one by one, using the nested UCETablesCommands. Its command objects each
' build one parameterized statement in New and are reused for every row by setting properties that
' write straight into positional parameters, so a value stays until it is overwritten. In each
' find-or-create step, a lookup that yields Guid.Empty leads to an insert and a second lookup to
' read the new key.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Implements IDAOHandler, so a caller hands a ModelState to ProcessRequest. Apart from
''' m_UserPrivs, all working state lives in locals and in the command objects each worker creates.
''' </summary>
Public Class UCE_CustomActions
    Implements IDAOHandler


    ''' <summary>
    ''' Set by the one-argument constructor and overwritten at the start of every ProcessRequest
    ''' call, so the privileges that come with a request always replace any given at construction.
    ''' </summary>
    Private m_UserPrivs As Privileges

    ''' <summary>
    ''' Members take the values 0 to 8 in declaration order. They line up with the column positions
    ''' Do_ImportDSSData reads, except position 7, which that method reads as a dial codes group
    ''' name.
    ''' </summary>
    Private Enum UCECallTypesFields
        Call_Type
        First_Period
        First_Cost
        Other_Period
        Other_Cost
        Grace_Time
        Adjustment
        Rate_Table
        Use_Zone_Billing
    End Enum

    ''' <summary>
    ''' Values 0 to 6 match the column indexes Do_ImportUPTData_DialCodes reads from each dial code
    ''' row: Code is 0, City is 4, Zone_ID is 5 and Rate_ID is 6.
    ''' </summary>
    Private Enum UCEDialCodesFields
        Code
        Country
        State
        Abbv
        City
        Zone_ID
        Rate_ID
    End Enum

    ''' <summary>
    ''' Rate_ID is 0 and Rate_Group is 1, the same two positions the ID-to-name scans use when they
    ''' search the rate groups table.
    ''' </summary>
    Private Enum UCERateGroupsFields
        Rate_ID
        Rate_Group
    End Enum

    ''' <summary>
    ''' A single member, so Rate_Type has the value 0.
    ''' </summary>
    Private Enum UCERateTypesFields
        Rate_Type
    End Enum

    ''' <summary>
    ''' Cost comes before period here (First_Cost 2, First_Period 3, Other_Cost 4, Other_Period 5),
    ''' the same order the rates step reads its columns in. It is the reverse of the call-type order
    ''' above.
    ''' </summary>
    Private Enum UCERatesFields
        Rate_ID
        Rate_Type
        First_Cost
        First_Period
        Other_Cost
        Other_Period
    End Enum

    ''' <summary>
    ''' Zone_ID is 0 and Zone_Name is 1, the two positions the zone-group scans read to turn a
    ''' numeric zone ID into a name.
    ''' </summary>
    Private Enum UCEZoneGroupsFields
        Zone_ID
        Zone_Name
    End Enum

    ''' <summary>
    ''' Zone_ID 0 and Rate_Type 1 come first, then the two times at 2 and 3, then the seven day
    ''' flags from Monday at 4 to Sunday at 10.
    ''' </summary>
    Private Enum UCEZoneTimesFields
        Zone_ID
        Rate_Type
        Start_Time
        End_Time
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
        Sunday
    End Enum

    'Operations
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Lets a caller supply privileges up front. With the parameterless constructor, m_UserPrivs
    ''' stays Nothing until the first ProcessRequest call sets it.
    ''' </summary>
    Public Sub New(ByVal privs As Privileges)
        Me.m_UserPrivs = privs
    End Sub

    ''' <summary>
    ''' Process the Request
    ''' </summary>
    Public Sub ProcessRequest(ByVal p_modelState As ModelState, ByVal p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
        m_UserPrivs = p_privileges

        ' Each case is a full key string. The two import keys keep their mixed-case spelling,
        ' unlike the upper-case save keys, so callers must send each key spelled exactly as
        ' written here.
        Select Case p_modelState.ActionKey
            Case ("UCE_CustomActions.UPDATE.SAVENEWDIALCODESASSOC")
                Do_SaveNewDialCodesAssoc(p_modelState)
            Case ("UCE_CustomActions.UPDATE.SAVENEWCALLPRICINGGROUPASSOC")
                Do_SaveNewCallPricingGroupAssoc(p_modelState)
            Case ("UCE_CustomActions.UPDATE.ImportDSSData")
                Do_ImportDSSData(p_modelState)
            Case ("UCE_CustomActions.UPDATE.ImportUPTData")
                Do_ImportUPTData(p_modelState)
            Case Else
                ' Any other key raises UniqueException, with the key formatted into the
                ' InvalidAction resource text, before any worker runs, so nothing is read or
                ' written for an unknown action.
                Throw New UniqueException(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
        End Select

    End Sub

    ''' <summary>
    ''' Expects HashTable("Data") to hold a VB Collection of strings, each two GUID texts joined by
    ''' a bar. Every item gets one association row per call pricing group, and all rows are then
    ''' saved in one adapter Update. With 3 items and 2 pricing groups it writes 6 rows. With no
    ''' pricing groups it returns without reading the collection.
    ''' </summary>
    Private Sub Do_SaveNewDialCodesAssoc(ByVal p_modelState As ModelState)
        Dim coll As New Collection
        ' The new Collection from the line above is replaced at once by the stored entry. That
        ' entry must itself be a Collection, or this assignment fails at run time.
        coll = p_modelState.HashTable("Data")

        Dim thisString As String
        Dim iCounter As Integer = 0
        Dim midPosition As Integer
        Dim thisZoneGUID As Guid
        Dim thisDialCodeGUID As Guid

        ' Loaded once before the loop and reused for every item, so all items are paired with the
        ' same snapshot of pricing groups.
        Dim dtCallPricingGroup As DataTable = GetUCE_CallPricingGroup()
        Dim drCallPricingGroup As DataRow
        Dim schCallPricingGroup As New Common.Schema.UCE_CallPricingGroup
        ' Supplies the column layout for the new rows. It comes from the same select that
        ' UpdateUCE_CallDialRateZoneAssoc gives the adapter, so the rows added here match what the
        ' adapter writes.
        Dim dtCallDialRateZoneAssoc As DataTable = GetUCE_CallDialRateZoneAssoc_Blank()
        Dim drCallDialRateZoneAssoc As DataRow
        Dim schCallDialRateZoneAssoc As New Common.Schema.UCE_CallDialRateZoneAssoc

        Dim nextCallPricingGroupGuid As Guid

        ' With zero pricing groups the whole method does nothing, even when the collection holds
        ' items, and no Update is attempted.
        If dtCallPricingGroup.Rows.Count > 0 Then
            ' A VB Collection is 1-based. The counter is raised before each read, so items 1 to
            ' Count are visited, and an empty collection ends the loop at once.
            Do Until iCounter = coll.Count
                iCounter += 1

                thisString = coll.Item(iCounter).ToString()
                ' InStr gives the 1-based position of the first bar. For a 36-character GUID, a
                ' bar and a second GUID, midPosition is 37: Left takes characters 1 to 36 and Mid
                ' reads from 38 to the end. With no bar InStr returns 0, and Left with length -1
                ' throws ArgumentException.
                midPosition = InStr(thisString, "|")
                ' New Guid throws FormatException when either half is not GUID text. Because rows
                ' are only saved after the loops, that failure aborts the method before anything
                ' is written.
                thisZoneGUID = New Guid(Left(thisString, midPosition - 1))
                thisDialCodeGUID = New Guid(Mid(thisString, midPosition + 1))

                For Each drCallPricingGroup In dtCallPricingGroup.Rows
                    nextCallPricingGroupGuid = drCallPricingGroup(schCallPricingGroup.Fn(Common.Schema.UCE_CallPricingGroup.Fields.GUID))
                    drCallDialRateZoneAssoc = dtCallDialRateZoneAssoc.NewRow
                    drCallDialRateZoneAssoc(schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID)) = nextCallPricingGroupGuid
                    ' Columns are filled by position, not by the local names: the text after the
                    ' bar is stored as ZoneGroupsGUID, and the text before it as DialCodeGUID.
                    drCallDialRateZoneAssoc(schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID)) = thisDialCodeGUID
                    drCallDialRateZoneAssoc(schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID)) = thisZoneGUID
                    ' Rows are only added in memory. Nothing reaches the database until the single
                    ' Update after both loops have finished.
                    dtCallDialRateZoneAssoc.Rows.Add(drCallDialRateZoneAssoc)
                Next
            Loop

            ' Called once for the whole batch. The Boolean result is discarded here, so a batch
            ' that writes no rows passes silently, while a negative count still throws from inside
            ' the call.
            UpdateUCE_CallDialRateZoneAssoc(dtCallDialRateZoneAssoc)
        End If
    End Sub

    ''' <summary>
    ''' Links one call pricing group, given as HashTable("CallPricingGroupGUID"), to every row of
    ''' the dial codes table, then saves all the links in one adapter Update. Each dial code row
    ''' yields exactly one new association row. With no dial codes, nothing is written.
    ''' </summary>
    Private Sub Do_SaveNewCallPricingGroupAssoc(ByVal p_modelState As ModelState)
        ' Converted implicitly from the hash table entry, rather than through
        ' GuidHelper.ObjectToGuid as the import workers do, so the entry must hold a value that
        ' converts to Guid at run time.
        Dim thisCallPricingGroupGuid As Guid = p_modelState.HashTable("CallPricingGroupGUID")

        ' Reads every dial code row with no filter, so the number of associations equals the total
        ' number of dial codes across all dial codes groups.
        Dim dtDialCodes As DataTable = GetUCE_DialCodes()
        Dim drDialCodes As DataRow
        Dim schDialCodes As New Common.Schema.UCE_DialCodes
        Dim dtCallDialRateZoneAssoc As DataTable = GetUCE_CallDialRateZoneAssoc_Blank()
        Dim drCallDialRateZoneAssoc As DataRow
        Dim schCallDialRateZoneAssoc As New Common.Schema.UCE_CallDialRateZoneAssoc

        Dim thisDialCodeGuid As Guid
        Dim thisZoneGuid As Guid

        If dtDialCodes.Rows.Count > 0 Then
            For Each drDialCodes In dtDialCodes.Rows
                thisDialCodeGuid = drDialCodes(schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.GUID))
                ' The dial code's RateID column supplies the value written as ZoneGroupsGUID in
                ' the association, so that column must convert to a Guid.
                thisZoneGuid = drDialCodes(schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.RateID))
                drCallDialRateZoneAssoc = dtCallDialRateZoneAssoc.NewRow
                drCallDialRateZoneAssoc(schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID)) = thisCallPricingGroupGuid
                drCallDialRateZoneAssoc(schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID)) = thisZoneGuid
                drCallDialRateZoneAssoc(schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID)) = thisDialCodeGuid
                dtCallDialRateZoneAssoc.Rows.Add(drCallDialRateZoneAssoc)
            Next

            ' Every row built above goes in one call. Any conversion failure in the loop happens
            ' first, so in that case nothing is saved.
            UpdateUCE_CallDialRateZoneAssoc(dtCallDialRateZoneAssoc)
        End If
    End Sub

    ''' <summary>
    ''' Imports call types and their pricing for one call pricing group from the first table of
    ''' HashTable("DataSet"), one row per call type. Per row it finds or creates the call type. When
    ''' column 7 has text, it finds or creates the dial codes group named there. It then inserts
    ''' pricing for this group, or updates the existing pricing.
    ''' </summary>
    Private Sub Do_ImportDSSData(ByVal p_modelState As ModelState)
        ' Every pricing row written below carries this one group key, whatever call types the
        ' table holds.
        Dim callPricingGroupGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("CallPricingGroupGUID"))
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        ' Only the first table is read, and its columns are addressed by position 0 to 8, never by
        ' name, so the sender must keep that column order.
        Dim dt As DataTable = ds.Tables(0)
        Dim dr As DataRow

        Dim thisCallType As String
        Dim callTypeGUID As Guid
        Dim callTypeDialCodesGroup As String
        Dim callTypeDialCodesGroupGUID As Guid

        ' Records whether the call type was created in this pass. A freshly created call type is
        ' taken to have no pricing, so the insert goes ahead without the pricing lookup.
        Dim isNewCallType As Boolean

        ' One command set serves every row. Using disposes all of its commands and helpers when
        ' the loop ends or an exception leaves it.
        Using myUCETables As New UCETablesCommands
            With myUCETables
                For Each dr In dt.Rows
                    ' Column 0 holds the call type name. It is the lookup key in UCE_CallTypes
                    ' and, for a new call type, the value inserted.
                    thisCallType = dr(0)

                    'PART I create call type
                    .CallTypesSelect.CallType = thisCallType
                    ' Returns the GUID of a call type with this name. A result of Guid.Empty after
                    ' conversion is treated as meaning no such call type exists yet.
                    callTypeGUID = GuidHelper.ObjectToGuid(.CallTypesSelect.ExecuteScalar())
                    If callTypeGUID = Guid.Empty Then
                        isNewCallType = True
                        .CallTypesInsert.CallType = thisCallType
                        ' The insert command hands back no key, so the select is set to the same
                        ' name and run again to read the GUID of the row just added.
                        .CallTypesInsert.InsertToDataTable()
                        .CallTypesSelect.CallType = thisCallType
                        callTypeGUID = GuidHelper.ObjectToGuid(.CallTypesSelect.ExecuteScalar())
                    Else
                        isNewCallType = False
                    End If

                    'PART 2 create call type dial codes group
                    If IsDBNull(dr(7)) OrElse Trim(dr(7)) = "" Then
                        callTypeDialCodesGroup = ""
                    Else
                        callTypeDialCodesGroup = dr(7)
                    End If

                    ' Dial codes groups are found by name and created on first use, with the same
                    ' select, insert and select-again steps as call types. A blank name skips this
                    ' step, and callTypeDialCodesGroupGUID keeps its value from an earlier row,
                    ' which is why every later use sits behind the same blank test.
                    If callTypeDialCodesGroup <> "" Then
                        .DialCodesGroupSelect.DialCodesGroup = callTypeDialCodesGroup
                        callTypeDialCodesGroupGUID = GuidHelper.ObjectToGuid(.DialCodesGroupSelect.ExecuteScalar)
                        If callTypeDialCodesGroupGUID = Guid.Empty Then
                            .DialCodesGroupInsert.DialCodesGroup = callTypeDialCodesGroup
                            .DialCodesGroupInsert.InsertToDataTable()
                            .DialCodesGroupSelect.DialCodesGroup = callTypeDialCodesGroup
                            callTypeDialCodesGroupGUID = GuidHelper.ObjectToGuid(.DialCodesGroupSelect.ExecuteScalar)
                        End If
                    End If


                    'Now, read rest of datatable portion and establish variables because we are about to do either an insert or an update...
                    Dim firstPeriod As Integer
                    Dim firstCost As Single
                    Dim otherPeriod As Integer
                    Dim otherCost As Single
                    Dim graceTime As Byte
                    Dim adjustment As Byte
                    Dim useZoneBilling As Boolean

                    ' Each cell passes through getDataFromDSSUPT, so DBNull or blank text becomes
                    ' 0. Any other value is converted by the assignment: a cell holding '30' gives
                    ' firstPeriod 30, and '1.5' in column 2 gives firstCost 1.5.
                    firstPeriod = getDataFromDSSUPT(dr(1), 0)
                    firstCost = getDataFromDSSUPT(dr(2), 0)
                    otherPeriod = getDataFromDSSUPT(dr(3), 0)
                    otherCost = getDataFromDSSUPT(dr(4), 0)
                    ' graceTime and adjustment are Bytes, so a cell above 255 or below 0 raises
                    ' OverflowException during conversion and stops the import at that row.
                    graceTime = getDataFromDSSUPT(dr(5), 0)
                    adjustment = getDataFromDSSUPT(dr(6), 0)
                    ' Column 8's default of 0 converts to False. Text cells must convert to
                    ' Boolean, so 'True' and '1' both give True.
                    useZoneBilling = getDataFromDSSUPT(dr(8), 0)

                    ' A new call type goes straight to an insert. An existing one may already be
                    ' priced in other groups, so it first checks for pricing under this group
                    ' only.
                    If isNewCallType Then
                        'This is a new Call Type, so must do a straight out call type pricing insert...
                        .CallTypePricingInsert.CallTypeGUID = callTypeGUID
                        .CallTypePricingInsert.CallPricingGroupGUID = callPricingGroupGUID
                        .CallTypePricingInsert.FirstPeriod = firstPeriod
                        .CallTypePricingInsert.FirstCost = firstCost
                        .CallTypePricingInsert.OtherPeriod = otherPeriod
                        .CallTypePricingInsert.OtherCost = otherCost
                        .CallTypePricingInsert.GraceTime = graceTime
                        .CallTypePricingInsert.Adjustment = adjustment
                        If callTypeDialCodesGroup <> "" Then
                            ' Guid.Empty for the no-group case is turned into DBNull by the
                            ' DialCodesGroupGUID setter, so the stored column is NULL rather than
                            ' an all-zero key.
                            .CallTypePricingInsert.DialCodesGroupGUID = callTypeDialCodesGroupGUID
                        Else
                            .CallTypePricingInsert.DialCodesGroupGUID = Guid.Empty
                        End If
                        .CallTypePricingInsert.UseZoneBilling = useZoneBilling
                        ' All ten parameters are assigned before each run, so nothing from an
                        ' earlier row leaks into this insert.
                        .CallTypePricingInsert.InsertToDataTable()

                    Else
                        'This is an existing Call Type, so must see if call type pricing for this call pricing group exists....
                        Dim callTypePricingGUID As Guid

                        .CallTypePricingSelect.CallPricingGroupGUID = callPricingGroupGUID
                        .CallTypePricingSelect.CallTypeGUID = callTypeGUID
                        ' Pricing is keyed by the pair of pricing group and call type. A result of
                        ' Guid.Empty leads to the insert branch below; anything else is the key of
                        ' the row to update.
                        callTypePricingGUID = GuidHelper.ObjectToGuid(.CallTypePricingSelect.ExecuteScalar)

                        If callTypePricingGUID = Guid.Empty Then
                            'There is no pricing for this call pricing group, soinsert the pricing
                            .CallTypePricingInsert.CallTypeGUID = callTypeGUID
                            ' This branch repeats the new-call-type insert field for field, so a
                            ' change to one insert path needs the same change in the other.
                            .CallTypePricingInsert.CallPricingGroupGUID = callPricingGroupGUID
                            .CallTypePricingInsert.FirstPeriod = firstPeriod
                            .CallTypePricingInsert.FirstCost = firstCost
                            .CallTypePricingInsert.OtherPeriod = otherPeriod
                            .CallTypePricingInsert.OtherCost = otherCost
                            .CallTypePricingInsert.GraceTime = graceTime
                            .CallTypePricingInsert.Adjustment = adjustment
                            If callTypeDialCodesGroup <> "" Then
                                .CallTypePricingInsert.DialCodesGroupGUID = callTypeDialCodesGroupGUID
                            Else
                                .CallTypePricingInsert.DialCodesGroupGUID = Guid.Empty
                            End If
                            .CallTypePricingInsert.UseZoneBilling = useZoneBilling
                            .CallTypePricingInsert.InsertToDataTable()
                        Else
                            'update pricing
                            .CallTypePricingUpdate.FirstPeriod = firstPeriod
                            .CallTypePricingUpdate.FirstCost = firstCost
                            .CallTypePricingUpdate.OtherPeriod = otherPeriod
                            .CallTypePricingUpdate.OtherCost = otherCost
                            .CallTypePricingUpdate.GraceTime = graceTime
                            .CallTypePricingUpdate.Adjustment = adjustment
                            If callTypeDialCodesGroup <> "" Then
                                .CallTypePricingUpdate.DialCodesGroupGUID = callTypeDialCodesGroupGUID
                            Else
                                .CallTypePricingUpdate.DialCodesGroupGUID = Guid.Empty
                            End If
                            .CallTypePricingUpdate.UseZoneBilling = useZoneBilling
                            ' Assigned last but bound to the WHERE clause. Each value's place is
                            ' decided by the parameter order built in the command's New, not by
                            ' the order of these assignments.
                            .CallTypePricingUpdate.CallTypePricingGUID = callTypePricingGUID
                            .CallTypePricingUpdate.UpdateDataTable()
                        End If
                    End If
                Next
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Reads six tables named by HashTable("ListOfSomeType") from HashTable("DataSet"), clears the
    ''' model state's hash table, then runs three import steps in a fixed order on one shared
    ''' command set. The list must name the tables in the order dial codes, rate groups, rates, rate
    ''' types, zone groups, zone times.
    ''' </summary>
    Private Sub Do_ImportUPTData(ByVal p_modelState As ModelState)
        Dim callPricingGroupGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("CallPricingGroupGUID"))
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        ' Used both as the name of the dial codes group created for this import and as the key
        ' that groups every imported dial code.
        Dim name As String = p_modelState.HashTable("Name")
        Dim list(5) As String

        ' The six-element array declared above is replaced by the stored array. Indexes 0 to 5 are
        ' read, so a shorter array raises IndexOutOfRangeException.
        list = p_modelState.HashTable("ListOfSomeType")

        ' DataTableCollection returns Nothing for a name it does not hold, so a wrong name only
        ' fails later, when a step reads that table's rows.
        Dim dtDialCodes As DataTable = ds.Tables(list(0))
        Dim dtRateGroups As DataTable = ds.Tables(list(1))
        Dim dtRates As DataTable = ds.Tables(list(2))
        Dim dtRateTypes As DataTable = ds.Tables(list(3))
        Dim dtZoneGroups As DataTable = ds.Tables(list(4))
        Dim dtZoneTimes As DataTable = ds.Tables(list(5))
        ' Cleared after every needed value sits in a local, so the steps below do not depend on
        ' the hash table, and the caller receives it empty.
        p_modelState.HashTable.Clear()

        ' One UCETablesCommands is shared by all three steps, so parameter values set in one step
        ' are still on the shared commands when the next step starts.
        Using myUCETables As New UCETablesCommands
            ' Rates come first because this step, along with the zone-times step, creates rate
            ' groups and rate types. The dial-code step afterwards only looks them up.
            Do_ImportUPTData_Rates(myUCETables, dtRates, dtRateGroups)
            Do_ImportUPTData_ZoneTimes(myUCETables, dtZoneTimes, dtZoneGroups)
            ' Also receives the raw rate-group and zone-group tables, which it uses to turn the
            ' numeric IDs in each dial code row into names before looking up their GUIDs.
            Do_ImportUPTData_DialCodes(myUCETables, dtDialCodes, dtRateGroups, dtZoneGroups, name, callPricingGroupGUID)
        End Using
    End Sub

    ''' <summary>
    ''' For each rate row, turns the rate group ID into a name through dtRateGroups, then finds or
    ''' creates that rate group and the rate type. It then inserts the rate for that group and type
    ''' pair, or updates the existing one. Rows are matched on the pair alone, so two rows with the
    ''' same pair leave the values of the later row.
    ''' </summary>
    Private Sub Do_ImportUPTData_Rates(ByVal myUCETables As UCETablesCommands, ByVal dtRates As DataTable, ByVal dtRateGroups As DataTable)
        Dim thisRateGroupID As Integer
        Dim nextRateGroupID As Integer
        Dim thisRateGroup As String
        Dim thisRateGroupGuid As Guid
        Dim thisRateType As String
        Dim thisRateTypeGuid As Guid
        Dim ratesGuid As Guid
        Dim firstPeriod As Integer
        Dim firstCost As Single
        Dim otherPeriod As Integer
        Dim otherCost As Single

        For Each dr1 As DataRow In dtRates.Rows
            ' Column 0 is a numeric rate group ID. The group's name comes from the row of
            ' dtRateGroups with the same ID.
            thisRateGroupID = dr1(0)
            ' Reset for each rate so that a name from an earlier row is never reused. With no
            ' matching ID, the empty name is what the lookup below receives.
            thisRateGroup = ""
            ' A linear scan that stops at the first row whose column 0 equals the ID, so with
            ' duplicate IDs the first name wins. The work grows with rates times rate groups.
            For Each dr2 As DataRow In dtRateGroups.Rows
                nextRateGroupID = dr2(0)
                If thisRateGroupID = nextRateGroupID Then
                    thisRateGroup = dr2(1)
                    Exit For
                End If
            Next

            ' Find-or-create: select by name; when the result is Guid.Empty, insert and then
            ' select again, because the insert gives back no key.
            With myUCETables.RateGroupsSelect
                .RateGroup = thisRateGroup
                thisRateGroupGuid = GuidHelper.ObjectToGuid(.ExecuteScalar())
                If thisRateGroupGuid = Guid.Empty Then
                    With myUCETables.RateGroupsInsert
                        .RateGroup = thisRateGroup
                        .InsertToDataTable()
                    End With
                    .RateGroup = thisRateGroup
                    thisRateGroupGuid = GuidHelper.ObjectToGuid(.ExecuteScalar)
                End If
            End With

            'Now get the rate type GUID
            thisRateType = dr1(1)
            With myUCETables.RateTypesSelect
                .RateType = thisRateType
                thisRateTypeGuid = GuidHelper.ObjectToGuid(.ExecuteScalar())
                If thisRateTypeGuid = Guid.Empty Then
                    With myUCETables.RateTypesInsert
                        .RateType = thisRateType
                        .InsertToDataTable()
                    End With
                    .RateType = thisRateType
                    thisRateTypeGuid = GuidHelper.ObjectToGuid(.ExecuteScalar())
                End If
            End With

            'See if the rate already exists...
            With myUCETables.RatesSelect
                .RateGroupsGUID = thisRateGroupGuid
                .RateTypesGUID = thisRateTypeGuid
                ' Guid.Empty here means there is no rate yet for this group and type pair, which
                ' decides between insert and update below.
                ratesGuid = GuidHelper.ObjectToGuid(.ExecuteScalar())
            End With

            ' Cost and period columns alternate in this table: column 2 is first cost, 3 first
            ' period, 4 other cost and 5 other period. That is the reverse of the call-type
            ' import, where the period comes first in each pair.
            firstPeriod = getDataFromDSSUPT(dr1(3), 0)
            firstCost = getDataFromDSSUPT(dr1(2), 0)
            otherPeriod = getDataFromDSSUPT(dr1(5), 0)
            otherCost = getDataFromDSSUPT(dr1(4), 0)

            If ratesGuid = Guid.Empty Then
                'Insert this record!
                With myUCETables.RatesInsert
                    ' All six parameters are set before the insert, so no value from an earlier
                    ' rate row carries into this one.
                    .RateGroupsGUID = thisRateGroupGuid
                    .RateTypesGUID = thisRateTypeGuid
                    .FirstPeriod = firstPeriod
                    .FirstCost = firstCost
                    .OtherPeriod = otherPeriod
                    .OtherCost = otherCost
                    .InsertToDataTable()
                End With
            Else
                'Update this record!
                With myUCETables.RatesUpdate
                    ' An update only changes the four numbers. The group and type of an existing
                    ' rate stay as found, since they are what identified it.
                    .FirstPeriod = firstPeriod
                    .FirstCost = firstCost
                    .OtherPeriod = otherPeriod
                    .OtherCost = otherCost
                    .RatesGUID = ratesGuid
                    .UpdateDataTable()
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each zone-times row, turns the zone ID into a name through dtZoneGroups, then finds or
    ''' creates that zone group and the rate type. It maps the start and end times onto one fixed
    ''' date, then inserts or updates the zone-times record for the zone group and rate type pair.
    ''' </summary>
    Private Sub Do_ImportUPTData_ZoneTimes(ByVal myUCETables As UCETablesCommands, ByVal dtZoneTimes As DataTable, ByVal dtZoneGroups As DataTable)
        Dim thisZoneID As Integer
        Dim nextZoneID As Integer
        Dim thisZoneName As String
        Dim thisZoneNameGUID As Guid
        Dim thisRateType As String
        Dim thisRateTypeGUID As Guid
        Dim zoneTimesGUID As Guid
        Dim startTime As DateTime
        Dim endTime As DateTime
        Dim monday As Boolean
        Dim tuesday As Boolean
        Dim wednesday As Boolean
        Dim thursday As Boolean
        Dim friday As Boolean
        Dim saturday As Boolean
        Dim sunday As Boolean

        ' Both start at DateTime's default value and are overwritten on every row before they are
        ' used.
        Dim startTime2 As New DateTime()
        Dim endTime2 As New DateTime()

        For Each dr1 As DataRow In dtZoneTimes.Rows
            ' Column 0 is a numeric zone ID, matched against column 0 of dtZoneGroups to take the
            ' zone name from column 1. With no match, the name stays empty.
            thisZoneID = dr1(0)
            thisZoneName = ""
            For Each dr2 As DataRow In dtZoneGroups.Rows
                nextZoneID = dr2(0)
                If thisZoneID = nextZoneID Then
                    thisZoneName = dr2(1)
                    Exit For
                End If
            Next

            'Now get the Rate Times GUID from this zone.... if one!
            With myUCETables.ZoneGroupsSelect
                ' The zone group is found by name. When the select yields Guid.Empty it is
                ' created, and its key is read with a second select.
                .ZoneGroup = thisZoneName
                thisZoneNameGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                If thisZoneNameGUID = Guid.Empty Then
                    With myUCETables.ZoneGroupsInsert
                        .ZoneGroup = thisZoneName
                        .InsertToDataTable()
                    End With
                    .ZoneGroup = thisZoneName
                    thisZoneNameGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                End If
            End With

            'Now get the rate type GUID
            thisRateType = dr1(1)
            ' Uses the same RateTypesSelect and RateTypesInsert as the rates step, so a rate type
            ' created there is found here without a second insert.
            With myUCETables.RateTypesSelect
                .RateType = thisRateType
                thisRateTypeGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                If thisRateTypeGUID = Guid.Empty Then
                    With myUCETables.RateTypesInsert
                        .RateType = thisRateType
                        .InsertToDataTable()
                    End With
                    .RateType = thisRateType
                    thisRateTypeGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                End If
            End With

            'See if the zone times already exists...
            With myUCETables.ZoneTimesSelect
                .ZoneGroupsGUID = thisZoneNameGUID
                .RateTypesGUID = thisRateTypeGUID
                ' Zone times are matched on the zone group and rate type pair, and this step adds
                ' a record for a pair only when the select yields Guid.Empty.
                zoneTimesGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
            End With

            ' Blank cells default to midnight for the start and one second before midnight for the
            ' end. The default texts, like any cell values, are converted to DateTime by the
            ' assignment.
            startTime = getDataFromDSSUPT(dr1(2), "12:00:00 AM")
            endTime = getDataFromDSSUPT(dr1(3), "11:59:59 PM")

            ' Only the time of day is kept: it is formatted as 24-hour HH:mm:ss and prefixed with
            ' 1/1/1900, so a start of 2:30 PM becomes 1/1/1900 14:30:00. Day and month are both 1,
            ' so the date parses the same in month-first and day-first cultures.
            startTime2 = DateTime.Parse("1/1/1900 " & startTime.ToString("HH:mm:ss"))
            endTime2 = DateTime.Parse("1/1/1900 " & endTime.ToString("HH:mm:ss"))

            ' Each weekday column defaults to False when blank. Text such as 'True' or '1'
            ' converts to True.
            monday = getDataFromDSSUPT(dr1(4), False)
            tuesday = getDataFromDSSUPT(dr1(5), False)
            wednesday = getDataFromDSSUPT(dr1(6), False)
            thursday = getDataFromDSSUPT(dr1(7), False)
            friday = getDataFromDSSUPT(dr1(8), False)
            saturday = getDataFromDSSUPT(dr1(9), False)
            sunday = getDataFromDSSUPT(dr1(10), False)

            If zoneTimesGUID = Guid.Empty Then
                'Insert this record!
                With myUCETables.ZoneTimesInsert
                    ' Every parameter of the insert is set here, including the two keys that
                    ' identify the pair.
                    .ZoneGroupsGUID = thisZoneNameGUID
                    .RateTypesGUID = thisRateTypeGUID
                    .StartTime = startTime2
                    .EndTime = endTime2
                    .Monday = monday
                    .Tuesday = tuesday
                    .Wednesday = wednesday
                    .Thursday = thursday
                    .Friday = friday
                    .Saturday = saturday
                    .Sunday = sunday
                    .InsertToDataTable()
                End With
            Else
                'Update this record!
                With myUCETables.ZoneTimesUpdate
                    ' The update rewrites both times and all seven day flags. It leaves the zone
                    ' group and rate type alone, because they identify the record.
                    .StartTime = startTime2
                    .EndTime = endTime2
                    .Monday = monday
                    .Tuesday = tuesday
                    .Wednesday = wednesday
                    .Thursday = thursday
                    .Friday = friday
                    .Saturday = saturday
                    .Sunday = sunday
                    ' This is the command's own property, named like the local variable; it is set
                    ' to the found record's key for the WHERE clause.
                    .zoneTimesGUID = zoneTimesGUID
                    .UpdateDataTable()
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Imports dial codes into a dial codes group named fileName, creating the group if needed,
    ''' then links each code to every call pricing group. For the selected group, the link carries
    ''' the rate group and zone group named by the row's IDs. For every other group, a link with no
    ''' rate or zone group is added only when none exists, and existing links there are left alone.
    ''' </summary>
    Private Sub Do_ImportUPTData_DialCodes(ByVal myUCETables As UCETablesCommands, ByVal dtDialCodes As DataTable, ByVal dtRateGroups As DataTable, ByVal dtZoneGroups As DataTable, ByVal fileName As String, ByVal selectedCallPricingGroupGUID As Guid)

        'dialCodesGroup ==> The GUID for the DialCodesGroup is FileName
        'dialCodes ==> The GUID for the DialCodes is DialCode GUID from file, BUT is in fact from other file... blank if not
        'dialCodes.country ==> The country should be string from file...
        'dialCodes.state ==> The state should be string from file...
        'dialCodes.city ==> The city should be string from file...
        'dialCodes.Abbv ==> The abbreviation should be string from file..
        'dialCodesGroupToDialCodes ==> The GUID should be DC => DCG from above
        'callpricingGroupToZoneGroups ==> The GUID should be CPG => Zone Associations from the file.. do we assume the first lot is always the locals?

        Dim fileNameGUID As Guid
        Dim thisDialCode As String
        Dim thisDialCodeGUID As Guid
        Dim thisCountry As String
        Dim thisState As String
        Dim thisAbbv As String
        Dim thisCity As String
        Dim thisAssociationGUID As Guid
        Dim thisRateGroupIDNumber As Integer
        Dim thisZoneGroupIDNumber As Integer

        'Now, loop
        myUCETables.DialCodesGroupSelect.DialCodesGroup = fileName
        ' The group is found or created once, before the loop, so every dial code in this import
        ' shares fileNameGUID.
        fileNameGUID = GuidHelper.ObjectToGuid(myUCETables.DialCodesGroupSelect.ExecuteScalar())
        If fileNameGUID = Guid.Empty Then
            myUCETables.DialCodesGroupInsert.DialCodesGroup = fileName
            myUCETables.DialCodesGroupInsert.InsertToDataTable()
            myUCETables.DialCodesGroupSelect.DialCodesGroup = fileName
            fileNameGUID = GuidHelper.ObjectToGuid(myUCETables.DialCodesGroupSelect.ExecuteScalar())
        End If

        For Each dr1 As DataRow In dtDialCodes.Rows
            thisDialCode = dr1(0)
            myUCETables.DialCodesSelect.DialCodesGroupGUID = fileNameGUID
            myUCETables.DialCodesSelect.Code = thisDialCode
            ' A dial code is identified by its code text within this group, so the same code under
            ' another group is a separate record.
            thisDialCodeGUID = GuidHelper.ObjectToGuid(myUCETables.DialCodesSelect.ExecuteScalar())
            ' Blank or null country, state, abbreviation and city all become String.Empty here.
            ' The branches below test for that value to decide whether to bind each one.
            thisCountry = getDataFromDSSUPT(dr1(1), String.Empty)
            thisState = getDataFromDSSUPT(dr1(2), String.Empty)
            thisAbbv = getDataFromDSSUPT(dr1(3), String.Empty)
            thisCity = getDataFromDSSUPT(dr1(4), String.Empty)

            If thisDialCodeGUID = Guid.Empty Then
                'Do insert!
                With myUCETables.DialCodesInsert
                    .DialCodesGroupGUID = fileNameGUID
                    .Code = thisDialCode
                    ' Country, state and city are bound only when non-empty. The command is shared
                    ' for the whole import, so a skipped parameter still holds the value from the
                    ' last row that set it, or DBNull if no row has.
                    If Not thisCountry = String.Empty Then
                        .Country = thisCountry
                    End If
                    If Not thisState = String.Empty Then
                        .State = thisState
                    End If
                    ' Abbv is always bound, so a blank abbreviation is written as an empty string
                    ' rather than keeping an earlier row's value.
                    .Abbv = thisAbbv
                    If Not thisCity = String.Empty Then
                        .City = thisCity
                    End If
                    .InsertToDataTable()
                End With
                With myUCETables.DialCodesSelect
                    .DialCodesGroupGUID = fileNameGUID
                    .Code = thisDialCode
                    ' Reads back the new code's key, which every association made below for this
                    ' row needs.
                    thisDialCodeGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                End With
            Else
                'Do update!
                With myUCETables.DialCodesUpdate
                    ' The update follows the same binding rules as the insert, including the
                    ' carry-over of skipped values, and finds the row by the existing dial code's
                    ' GUID.
                    If Not thisCountry = String.Empty Then
                        .Country = thisCountry
                    End If
                    If Not thisState = String.Empty Then
                        .State = thisState
                    End If
                    .Abbv = thisAbbv
                    If Not thisCity = String.Empty Then
                        .City = thisCity
                    End If
                    .DialCodesGUID = thisDialCodeGUID
                    .UpdateDataTable()
                End With
            End If

            'Now that we have thiscode and thisfileName
            'Need to do the mapping between cpg and this code?

            Dim dtCallPricingGroup As DataTable = GetUCE_CallPricingGroup()
            Dim drCallPricingGroup As DataRow
            Dim schCallPricingGroup As New Common.Schema.UCE_CallPricingGroup
            Dim thisCallPricingGroupGUID As Guid

            For Each drCallPricingGroup In dtCallPricingGroup.Rows
                thisCallPricingGroupGUID = GuidHelper.ObjectToGuid(drCallPricingGroup(schCallPricingGroup.Fn(Common.Schema.UCE_CallPricingGroup.Fields.GUID)))
                If thisCallPricingGroupGUID = selectedCallPricingGroupGUID Then
                    'Do normal
                    With myUCETables.CallDialRateZoneAssocSelect
                        .CallPricingGroupGUID = selectedCallPricingGroupGUID
                        .DialCodesGroupGUID = fileNameGUID
                        .DialCodeGUID = thisDialCodeGUID
                        ' An association is keyed by pricing group, dial codes group and dial
                        ' code. A result of Guid.Empty selects the insert path below.
                        thisAssociationGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                    End With

                    ' Column 6 holds the rate group ID and column 5 the zone group ID. Blank cells
                    ' become 0, which the code treats as no group.
                    thisRateGroupIDNumber = getDataFromDSSUPT(dr1(6), 0)
                    thisZoneGroupIDNumber = getDataFromDSSUPT(dr1(5), 0)

                    ' The names start empty on each pass. Each GUID local is read only when its ID
                    ' is non-zero, the same case in which it is set.
                    Dim thisRateGroupName As String = ""
                    Dim thisRateGroupGuid As Guid
                    Dim thisZoneGroupName As String = ""
                    Dim thisZoneGroupGuid As Guid

                    'Search for rate group name if one
                    If thisRateGroupIDNumber <> 0 Then
                        ' The same first-match scan as in the rates step. An ID with no matching
                        ' row leaves the name empty, and the select then runs with that empty
                        ' name.
                        For Each dr2 As DataRow In dtRateGroups.Rows
                            Dim thisSearchID As Integer = dr2(0)
                            If thisRateGroupIDNumber = thisSearchID Then
                                thisRateGroupName = dr2(1)
                                Exit For
                            End If
                        Next
                        ' Looks up without inserting, so only rate groups that already exist,
                        ' typically from the rates step, resolve. Whatever GUID the select yields
                        ' is used as is.
                        With myUCETables.RateGroupsSelect
                            .RateGroup = thisRateGroupName
                            thisRateGroupGuid = GuidHelper.ObjectToGuid(.ExecuteScalar())
                        End With
                    End If
                    'Search for zone group name if one
                    If thisZoneGroupIDNumber <> 0 Then
                        For Each dr2 As DataRow In dtZoneGroups.Rows
                            Dim thisSearchID As Integer = dr2(0)
                            If thisZoneGroupIDNumber = thisSearchID Then
                                thisZoneGroupName = dr2(1)
                                Exit For
                            End If
                        Next
                        ' Zone groups are likewise only read here. Those named in zone times were
                        ' created by the zone-times step.
                        With myUCETables.ZoneGroupsSelect
                            .ZoneGroup = thisZoneGroupName
                            thisZoneGroupGuid = GuidHelper.ObjectToGuid(.ExecuteScalar())
                        End With
                    End If

                    If thisAssociationGUID = Guid.Empty Then
                        With myUCETables.CallDialRateZoneAssocInsert
                            .CallPricingGroupGUID = selectedCallPricingGroupGUID
                            .DialCodesGroupGUID = fileNameGUID
                            .DialCodeGUID = thisDialCodeGUID
                            ' A zero ID sends Guid.Empty, which the setter stores as NULL. A
                            ' non-zero ID whose lookup yielded Guid.Empty is stored as NULL the
                            ' same way.
                            If thisRateGroupIDNumber <> 0 Then
                                .RateGroupsGUID = thisRateGroupGuid
                            Else
                                .RateGroupsGUID = Guid.Empty
                            End If
                            If thisZoneGroupIDNumber <> 0 Then
                                .ZoneGroupsGUID = thisZoneGroupGuid
                            Else
                                .ZoneGroupsGUID = Guid.Empty
                            End If
                            .InsertToDataTable()
                        End With
                    Else
                        ' The update rewrites only the rate group and zone group columns of the
                        ' association found above.
                        With myUCETables.CallDialRateZoneAssocUpdate
                            If thisRateGroupIDNumber <> 0 Then
                                .RateGroupsGUID = thisRateGroupGuid
                            Else
                                .RateGroupsGUID = Guid.Empty
                            End If
                            If thisZoneGroupIDNumber <> 0 Then
                                .ZoneGroupsGUID = thisZoneGroupGuid
                            Else
                                .ZoneGroupsGUID = Guid.Empty
                            End If
                            .CallDialRateZoneAssocGUID = thisAssociationGUID
                            .UpdateDataTable()
                        End With
                    End If
                Else
                    'Do empty zones and zone groups
                    With myUCETables.CallDialRateZoneAssocSelect
                        ' For a pricing group other than the selected one, only a placeholder
                        ' association with both groups NULL is added, so each pricing group ends
                        ' up linked to every imported code. An existing link here keeps its
                        ' groups.
                        .CallPricingGroupGUID = thisCallPricingGroupGUID
                        .DialCodesGroupGUID = fileNameGUID
                        .DialCodeGUID = thisDialCodeGUID
                        thisAssociationGUID = GuidHelper.ObjectToGuid(.ExecuteScalar())
                    End With

                    If thisAssociationGUID = Guid.Empty Then
                        With myUCETables.CallDialRateZoneAssocInsert
                            .CallPricingGroupGUID = thisCallPricingGroupGUID
                            .DialCodesGroupGUID = fileNameGUID
                            .DialCodeGUID = thisDialCodeGUID
                            .RateGroupsGUID = Guid.Empty
                            .ZoneGroupsGUID = Guid.Empty
                            .InsertToDataTable()
                        End With
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns defaultValue for DBNull or for text that is empty after trimming; otherwise it
    ''' returns the cell object unchanged, leaving conversion to the caller's assignment. For
    ''' example, a cell of '  ' with default 0 gives 0, while '15' comes back as the string '15'.
    ''' OrElse keeps Trim from being called on DBNull.
    ''' </summary>
    Private Function getDataFromDSSUPT(ByVal fieldToGet As Object, ByVal defaultValue As Object) As Object
        If IsDBNull(fieldToGet) OrElse Trim(fieldToGet) = "" Then
            Return defaultValue
        Else
            Return fieldToGet
        End If
    End Function

    ''' <summary>
    ''' Runs the blank association select through a fresh DAOHelper and returns the first result
    ''' table, which the association workers use as the template their new rows are added to.
    ''' </summary>
    Private Function GetUCE_CallDialRateZoneAssoc_Blank() As DataTable
        Dim th As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim dc As DbCommand
        dc = GetUCE_CallDialRateZoneAssoc_BlankCommand(th)
        ' The empty DataSet created above is replaced by the one ExecuteDataSet returns, and only
        ' its first table is used.
        ds = th.DB.ExecuteDataSet(dc)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Returns every row of the dial codes table, as read by GetUCE_DialCodesCommand, for
    ''' Do_SaveNewCallPricingGroupAssoc to walk.
    ''' </summary>
    Private Function GetUCE_DialCodes() As DataTable
        Dim th As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim dc As DbCommand
        dc = GetUCE_DialCodesCommand(th)
        ds = th.DB.ExecuteDataSet(dc)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Returns every call pricing group row. Callers read only its GUID column, once per row.
    ''' </summary>
    Private Function GetUCE_CallPricingGroup() As DataTable
        Dim th As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim dc As DbCommand
        dc = GetUCE_CallPricingGroupCommand(th)
        ds = th.DB.ExecuteDataSet(dc)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Saves the added rows of the given table through a DbDataAdapter whose select is the blank
    ''' association command on a new connection. Returns True when at least one row was written and
    ''' False when none were. A negative count raises UniqueException naming the table.
    ''' </summary>
    Private Function UpdateUCE_CallDialRateZoneAssoc(ByVal dtUCE_CallDialRateZoneAssoc As DataTable) As Boolean
        Dim td As Integer
        Dim th As New DAOHelper(Nothing, Nothing, Nothing)
        Dim da As DbDataAdapter
        Dim dc As DbCommand
        Dim conn As DbConnection
        ' Created here and attached to the select command; DbDataAdapter.Update opens a closed
        ' connection for the write and closes it afterwards.
        conn = th.DB.CreateConnection()
        dc = GetUCE_CallDialRateZoneAssoc_BlankCommand(th)
        da = th.GetAdapterWithCommandBuilder()
        ' Reusing the select that produced the blank table keeps the adapter's column layout the
        ' same as the rows being saved.
        da.SelectCommand = dc
        da.SelectCommand.Connection = conn
        td = da.Update(dtUCE_CallDialRateZoneAssoc)

        If td > 0 Then
            Return True
        ElseIf td = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " & dtUCE_CallDialRateZoneAssoc.TableName & ". Do not update any similar records, Contact Examplesoft!")
        End If

    End Function

    'SQL CALLS
    Private Function GetUCE_CallDialRateZoneAssoc_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
        ' Builds SELECT * from the association table, filtered on DialCodesGroupGUID equal to a
        ' Guid parameter set to Guid.Empty. Callers use it for its columns, both to shape new rows
        ' and as the adapter's select.
        Dim sch As New Common.Schema.UCE_CallDialRateZoneAssoc
        With New DAOHelper.DAOCommandBuilder(doHelper)
            .AddRawSQLText("SELECT * From " & sch.TableName)
            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(sch.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID), "=", Guid.Empty, DbType.Guid)
            Return .BuildDbCommand
        End With
    End Function

    ''' <summary>
    ''' SELECT * with no WHERE clause. The table name comes from the schema object rather than a
    ''' literal.
    ''' </summary>
    Private Function GetUCE_DialCodesCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim sch As New Common.Schema.UCE_DialCodes
        With New DAOHelper.DAOCommandBuilder(doHelper)
            .AddRawSQLText("SELECT * From " & sch.TableName)
            Return .BuildDbCommand(True)
        End With
    End Function

    ''' <summary>
    ''' Reads the whole call pricing group table. The association workers iterate every row it
    ''' returns.
    ''' </summary>
    Private Function GetUCE_CallPricingGroupCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim sch As New Common.Schema.UCE_CallPricingGroup
        With New DAOHelper.DAOCommandBuilder(doHelper)
            .AddRawSQLText("SELECT * From " & sch.TableName)
            Return .BuildDbCommand(True)
        End With
    End Function

    ''' <summary>
    ''' Holds one instance of every select, insert and update command the imports use, created
    ''' together with this object. The properties return those same instances each time, so values
    ''' set through one property access are still there on the next. Dispose releases every command
    ''' with its helper.
    ''' </summary>
    Private Class UCETablesCommands
        Implements IDisposable

        ''' <summary>
        ''' Each field is created by its initializer, so constructing UCETablesCommands builds all
        ''' 25 commands, each with its own DAOHelper, even when a request uses only a few.
        ''' </summary>
        Private m_SelectCallTypesCommand As New SelectCallTypesCommand
        Private m_SelectDialCodesGroupCommand As New SelectDialCodesGroupCommand

        Private m_InsertCallTypesCommand As New InsertCallTypesCommand
        Private m_InsertDialCodesGroupCommand As New InsertDialCodesGroupCommand

        Private m_SelectCallTypePricingCommand As New SelectCallTypePricingCommand
        Private m_InsertCallTypePricingCommand As New InsertCallTypePricingCommand
        Private m_UpdateCallTypePricingCommand As New UpdateCallTypePricingCommand

        Private m_SelectRateGroupsCommand As New SelectRateGroupsCommand
        Private m_InsertRateGroupsCommand As New InsertRateGroupsCommand
        Private m_SelectRateTypesCommand As New SelectRateTypesCommand
        Private m_InsertRateTypesCommand As New InsertRateTypesCommand
        Private m_SelectRatesCommand As New SelectRatesCommand
        Private m_InsertRatesCommand As New InsertRatesCommand
        Private m_UpdateRatesCommand As New UpdateRatesCommand

        Private m_SelectZoneGroupsCommand As New SelectZoneGroupsCommand
        Private m_InsertZoneGroupsCommand As New InsertZoneGroupsCommand
        Private m_SelectZoneTimesCommand As New SelectZoneTimesCommand
        Private m_InsertZoneTimesCommand As New InsertZoneTimesCommand
        Private m_UpdateZoneTimesCommand As New UpdateZoneTimesCommand

        Private m_SelectDialCodesCommand As New SelectDialCodesCommand
        Private m_InsertDialCodesCommand As New InsertDialCodesCommand
        Private m_UpdateDialCodesCommand As New UpdateDialCodesCommand

        Private m_SelectCallDialRateZoneAssocCommand As New SelectCallDialRateZoneAssocCommand
        Private m_InsertCallDialRateZoneAssocCommand As New InsertCallDialRateZoneAssocCommand
        Private m_UpdateCallDialRateZoneAssocCommand As New UpdateCallDialRateZoneAssocCommand

        ''' <summary>
        ''' Each property is read-only and returns the stored instance, so callers can configure a
        ''' command only through that command's own properties.
        ''' </summary>
        Public ReadOnly Property CallTypesSelect() As SelectCallTypesCommand
            Get
                Return m_SelectCallTypesCommand
            End Get
        End Property

        Public ReadOnly Property DialCodesGroupSelect() As SelectDialCodesGroupCommand
            Get
                Return m_SelectDialCodesGroupCommand
            End Get
        End Property

        Public ReadOnly Property CallTypesInsert() As InsertCallTypesCommand
            Get
                Return m_InsertCallTypesCommand
            End Get
        End Property
        Public ReadOnly Property DialCodesGroupInsert() As InsertDialCodesGroupCommand
            Get
                Return m_InsertDialCodesGroupCommand
            End Get
        End Property

        Public ReadOnly Property CallTypePricingSelect() As SelectCallTypePricingCommand
            Get
                Return m_SelectCallTypePricingCommand
            End Get
        End Property
        Public ReadOnly Property CallTypePricingUpdate() As UpdateCallTypePricingCommand
            Get
                Return m_UpdateCallTypePricingCommand
            End Get
        End Property

        Public ReadOnly Property CallTypePricingInsert() As InsertCallTypePricingCommand
            Get
                Return m_InsertCallTypePricingCommand
            End Get
        End Property

        Public ReadOnly Property RateGroupsSelect() As SelectRateGroupsCommand
            Get
                Return m_SelectRateGroupsCommand
            End Get
        End Property
        Public ReadOnly Property RateGroupsInsert() As InsertRateGroupsCommand
            Get
                Return m_InsertRateGroupsCommand
            End Get
        End Property
        Public ReadOnly Property RateTypesSelect() As SelectRateTypesCommand
            Get
                Return m_SelectRateTypesCommand
            End Get
        End Property
        Public ReadOnly Property RateTypesInsert() As InsertRateTypesCommand
            Get
                Return m_InsertRateTypesCommand
            End Get
        End Property
        Public ReadOnly Property RatesSelect() As SelectRatesCommand
            Get
                Return m_SelectRatesCommand
            End Get
        End Property
        Public ReadOnly Property RatesInsert() As InsertRatesCommand
            Get
                Return m_InsertRatesCommand
            End Get
        End Property
        Public ReadOnly Property RatesUpdate() As UpdateRatesCommand
            Get
                Return m_UpdateRatesCommand
            End Get
        End Property

        Public ReadOnly Property ZoneGroupsSelect() As SelectZoneGroupsCommand
            Get
                Return m_SelectZoneGroupsCommand
            End Get
        End Property
        Public ReadOnly Property ZoneGroupsInsert() As InsertZoneGroupsCommand
            Get
                Return m_InsertZoneGroupsCommand
            End Get
        End Property
        Public ReadOnly Property ZoneTimesSelect() As SelectZoneTimesCommand
            Get
                Return m_SelectZoneTimesCommand
            End Get
        End Property
        Public ReadOnly Property ZoneTimesInsert() As InsertZoneTimesCommand
            Get
                Return m_InsertZoneTimesCommand
            End Get
        End Property
        Public ReadOnly Property ZoneTimesUpdate() As UpdateZoneTimesCommand
            Get
                Return m_UpdateZoneTimesCommand
            End Get
        End Property

        Public ReadOnly Property DialCodesSelect() As SelectDialCodesCommand
            Get
                Return m_SelectDialCodesCommand
            End Get
        End Property
        Public ReadOnly Property DialCodesInsert() As InsertDialCodesCommand
            Get
                Return m_InsertDialCodesCommand
            End Get
        End Property
        Public ReadOnly Property DialCodesUpdate() As UpdateDialCodesCommand
            Get
                Return m_UpdateDialCodesCommand
            End Get
        End Property

        Public ReadOnly Property CallDialRateZoneAssocSelect() As SelectCallDialRateZoneAssocCommand
            Get
                Return m_SelectCallDialRateZoneAssocCommand
            End Get
        End Property
        Public ReadOnly Property CallDialRateZoneAssocInsert() As InsertCallDialRateZoneAssocCommand
            Get
                Return m_InsertCallDialRateZoneAssocCommand
            End Get
        End Property
        Public ReadOnly Property CallDialRateZoneAssocUpdate() As UpdateCallDialRateZoneAssocCommand
            Get
                Return m_UpdateCallDialRateZoneAssocCommand
            End Get
        End Property

        Public Sub New()

        End Sub

#Region " IDisposable Support "
        ''' <summary>
        ''' Set once Dispose has run, so that a later call skips releasing the commands again.
        ''' </summary>
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If m_SelectCallTypesCommand IsNot Nothing Then
                        m_SelectCallTypesCommand.Dispose()
                        m_SelectCallTypesCommand = Nothing
                    End If
                    If m_SelectDialCodesGroupCommand IsNot Nothing Then
                        m_SelectDialCodesGroupCommand.Dispose()
                        m_SelectDialCodesGroupCommand = Nothing
                    End If
                    If m_InsertCallTypesCommand IsNot Nothing Then
                        m_InsertCallTypesCommand.Dispose()
                        m_InsertCallTypesCommand = Nothing
                    End If
                    If m_InsertDialCodesGroupCommand IsNot Nothing Then
                        m_InsertDialCodesGroupCommand.Dispose()
                        m_InsertDialCodesGroupCommand = Nothing
                    End If

                    If m_SelectCallTypePricingCommand IsNot Nothing Then
                        m_SelectCallTypePricingCommand.Dispose()
                        m_SelectCallTypePricingCommand = Nothing
                    End If
                    If m_UpdateCallTypePricingCommand IsNot Nothing Then
                        m_UpdateCallTypePricingCommand.Dispose()
                        m_UpdateCallTypePricingCommand = Nothing
                    End If
                    If m_InsertCallTypePricingCommand IsNot Nothing Then
                        m_InsertCallTypePricingCommand.Dispose()
                        m_InsertCallTypePricingCommand = Nothing
                    End If

                    If m_SelectRateGroupsCommand IsNot Nothing Then
                        m_SelectRateGroupsCommand.Dispose()
                        m_SelectRateGroupsCommand = Nothing
                    End If
                    If m_InsertRateGroupsCommand IsNot Nothing Then
                        m_InsertRateGroupsCommand.Dispose()
                        m_InsertRateGroupsCommand = Nothing
                    End If
                    If m_SelectRateTypesCommand IsNot Nothing Then
                        m_SelectRateTypesCommand.Dispose()
                        m_SelectRateTypesCommand = Nothing
                    End If
                    If m_InsertRateTypesCommand IsNot Nothing Then
                        m_InsertRateTypesCommand.Dispose()
                        m_InsertRateTypesCommand = Nothing
                    End If
                    If m_SelectRatesCommand IsNot Nothing Then
                        m_SelectRatesCommand.Dispose()
                        m_SelectRatesCommand = Nothing
                    End If
                    If m_InsertRatesCommand IsNot Nothing Then
                        m_InsertRatesCommand.Dispose()
                        m_InsertRatesCommand = Nothing
                    End If
                    If m_UpdateRatesCommand IsNot Nothing Then
                        m_UpdateRatesCommand.Dispose()
                        m_UpdateRatesCommand = Nothing
                    End If

                    If m_SelectZoneGroupsCommand IsNot Nothing Then
                        m_SelectZoneGroupsCommand.Dispose()
                        m_SelectZoneGroupsCommand = Nothing
                    End If
                    If m_InsertZoneGroupsCommand IsNot Nothing Then
                        m_InsertZoneGroupsCommand.Dispose()
                        m_InsertZoneGroupsCommand = Nothing
                    End If
                    If m_SelectZoneTimesCommand IsNot Nothing Then
                        m_SelectZoneTimesCommand.Dispose()
                        m_SelectZoneTimesCommand = Nothing
                    End If
                    If m_InsertZoneTimesCommand IsNot Nothing Then
                        m_InsertZoneTimesCommand.Dispose()
                        m_InsertZoneTimesCommand = Nothing
                    End If
                    If m_UpdateZoneTimesCommand IsNot Nothing Then
                        m_UpdateZoneTimesCommand.Dispose()
                        m_UpdateZoneTimesCommand = Nothing
                    End If

                    If m_SelectDialCodesCommand IsNot Nothing Then
                        m_SelectDialCodesCommand.Dispose()
                        m_SelectDialCodesCommand = Nothing
                    End If
                    If m_InsertDialCodesCommand IsNot Nothing Then
                        m_InsertDialCodesCommand.Dispose()
                        m_InsertDialCodesCommand = Nothing
                    End If
                    If m_UpdateDialCodesCommand IsNot Nothing Then
                        m_UpdateDialCodesCommand.Dispose()
                        m_UpdateDialCodesCommand = Nothing
                    End If

                    If m_SelectCallDialRateZoneAssocCommand IsNot Nothing Then
                        m_SelectCallDialRateZoneAssocCommand.Dispose()
                        m_SelectCallDialRateZoneAssocCommand = Nothing
                    End If
                    If m_InsertCallDialRateZoneAssocCommand IsNot Nothing Then
                        m_InsertCallDialRateZoneAssocCommand.Dispose()
                        m_InsertCallDialRateZoneAssocCommand = Nothing
                    End If
                    If m_UpdateCallDialRateZoneAssocCommand IsNot Nothing Then
                        m_UpdateCallDialRateZoneAssocCommand.Dispose()
                        m_UpdateCallDialRateZoneAssocCommand = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        ''' <summary>
        ''' Wraps a select of the GUID of UCE_CallTypes rows whose Call_Type equals one string
        ''' parameter. The parameter is created empty in New and set through CallType before each
        ''' ExecuteScalar.
        ''' </summary>
        Public Class SelectCallTypesCommand
            Implements IDisposable
            ''' <summary>
            ''' Built once in New and reused, so its single parameter keeps the last name assigned
            ''' until CallType is set again.
            ''' </summary>
            Private m_dbCmd As DbCommand
            ''' <summary>
            ''' Each command owns its own DAOHelper. ExecuteScalar runs through it, and Dispose
            ''' releases it together with the command.
            ''' </summary>
            Private m_daoHelper As DAOHelper
            Private m_schCallTypes As New Common.Schema.UCE_CallTypes

            ''' <summary>
            ''' AddSQLExpression adds the WHERE comparison as a parameter with String.Empty as its
            ''' starting value, which makes it Parameters(0) for the CallType property.
            ''' </summary>
            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.GUID, True) & " FROM UCE_CallTypes")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type), "=", String.Empty, DbType.String)
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            ''' <summary>
            ''' Exposes the schema object from which this command took its column names.
            ''' </summary>
            Public ReadOnly Property SchCallTypes() As Common.Schema.UCE_CallTypes
                Get
                    Return m_schCallTypes
                End Get
            End Property

            ' Parameter name="CallType"
            Public Property CallType() As String
                Get
                    ' Unlike the other wrappers, this getter reads back through ToString rather
                    ' than DirectCast, so whatever the parameter holds comes back as text.
                    Return m_dbCmd.Parameters(0).Value.ToString()
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            ''' <summary>
            ''' Returns the raw scalar object; callers convert it with GuidHelper.ObjectToGuid and
            ''' compare the result with Guid.Empty.
            ''' </summary>
            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            ''' <summary>
            ''' Releases the helper first, then the command, and clears both, so a disposed instance
            ''' cannot run again: ExecuteScalar would reach a Nothing helper.
            ''' </summary>
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Looks up a dial codes group by its Dial_Codes_Group text. The DSS import passes names
        ''' from column 7, the UPT import passes the file name.
        ''' </summary>
        Public Class SelectDialCodesGroupCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDialCodesGroup As New Common.Schema.UCE_DialCodesGroup

            ''' <summary>
            ''' One string parameter, so DialCodesGroup always reads and writes Parameters(0).
            ''' </summary>
            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schDialCodesGroup.Fn(Common.Schema.UCE_DialCodesGroup.Fields.GUID, True) & " FROM UCE_DialCodesGroup")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schDialCodesGroup.Fn(Common.Schema.UCE_DialCodesGroup.Fields.Dial_Codes_Group), "=", String.Empty, DbType.String)
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchDialCodesGroup() As Common.Schema.UCE_DialCodesGroup
                Get
                    Return m_schDialCodesGroup
                End Get
            End Property

            Public Property DialCodesGroup() As String
                Get
                    Return m_dbCmd.Parameters(0).Value.ToString()
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            ''' <summary>
            ''' Returns the raw first value of the result for the caller to convert to a GUID.
            ''' </summary>
            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            ''' <summary>
            ''' Same release order as the other commands. disposedValue is set after the check, so
            ''' later calls return without touching the cleared fields.
            ''' </summary>
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Selects the pricing GUID for one pricing group and call type. Parameters(0) is the group
        ''' and Parameters(1) the call type, in the order the two expressions are added.
        ''' </summary>
        Public Class SelectCallTypePricingCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallTypePricing As New Common.Schema.UCE_CallTypePricing

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.GUID, True) & " FROM UCE_CallTypePricing")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.CallPricingGroupGUID), "=", Guid.Empty, DbType.Guid)
                    ' The second condition is bracketed with raw text, so ' AND (' and ' )' must
                    ' stay paired if conditions are added. Any new expression also shifts the
                    ' parameter indexes the properties use.
                    .AddRawSQLText(" AND (")
                    .AddSQLExpression(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.CallTypeGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" )")
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchCallTypePricing() As Common.Schema.UCE_CallTypePricing
                Get
                    Return m_schCallTypePricing
                End Get
            End Property

            ''' <summary>
            ''' Index 0 matches the first AddSQLExpression in New. DirectCast to Guid needs the
            ''' parameter to hold a Guid, which is true from New onward unless a caller stores
            ''' something else.
            ''' </summary>
            Public Property CallPricingGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Index 1 is the call type condition inside the brackets.
            ''' </summary>
            Public Property CallTypeGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class


        ''' <summary>
        ''' Looks up a rate group's GUID by its exact Rate_Group text, starting from an empty-string
        ''' parameter.
        ''' </summary>
        Public Class SelectRateGroupsCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            ''' <summary>
            ''' Written without the Common.Schema prefix, which resolves through the Imports of
            ''' Unique.CAIRS.Common.Schema at the top of the file.
            ''' </summary>
            Private m_schRateGroups As New UCE_RateGroups

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schRateGroups.Fn(UCE_RateGroups.Fields.GUID, True) & " FROM UCE_RateGroups")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schRateGroups.Fn(UCE_RateGroups.Fields.Rate_Group), "=", "", DbType.String)
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchRateGroups() As Common.Schema.UCE_RateGroups
                Get
                    Return m_schRateGroups
                End Get
            End Property

            Public Property RateGroup() As String
                Get
                    ' DirectCast to String throws InvalidCastException if the parameter holds a
                    ' non-string such as DBNull. The import code only ever sets strings here.
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Looks up a rate type's GUID by name. Both the rates step and the zone-times step of the
        ''' UPT import use this one instance within a run.
        ''' </summary>
        Public Class SelectRateTypesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRateTypes As New UCE_RateTypes

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schRateTypes.Fn(UCE_RateTypes.Fields.GUID, True) & " FROM UCE_RateTypes")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schRateTypes.Fn(UCE_RateTypes.Fields.Rate_Type), "=", "", DbType.String)
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchRateTypes() As Common.Schema.UCE_RateTypes
                Get
                    Return m_schRateTypes
                End Get
            End Property

            Public Property RateType() As String
                Get
                    ' Reads back the name last set, or the empty string from New.
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Finds a rate by its rate group and rate type GUIDs. The pair of parameters, at indexes 0
        ''' and 1, acts as the rate's natural key for the rates step.
        ''' </summary>
        Public Class SelectRatesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRates As New Common.Schema.UCE_Rates

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schRates.Fn(Common.Schema.UCE_Rates.Fields.GUID, True) & " FROM UCE_Rates")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.RateGroupsGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" AND (")
                    .AddSQLExpression(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.RateTypesGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" )")
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchRates() As Common.Schema.UCE_Rates
                Get
                    Return m_schRates
                End Get
            End Property

            ''' <summary>
            ''' Index 0 is the rate group, matching the first expression added in New.
            ''' </summary>
            Public Property RateGroupsGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            ''' <summary>
            ''' Index 1 is the rate type condition inside the brackets.
            ''' </summary>
            Public Property RateTypesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Finds a zone group by its Zone_Group text. The zone-times step may create the group
        ''' first; the dial-code step only reads it.
        ''' </summary>
        Public Class SelectZoneGroupsCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schZoneGroups As New UCE_ZoneGroups

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schZoneGroups.Fn(UCE_ZoneGroups.Fields.GUID, True) & " FROM UCE_ZoneGroups")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schZoneGroups.Fn(UCE_ZoneGroups.Fields.Zone_Group), "=", "", DbType.String)
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchZoneGroups() As Common.Schema.UCE_ZoneGroups
                Get
                    Return m_schZoneGroups
                End Get
            End Property

            Public Property ZoneGroup() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Finds a zone-times record by zone group GUID at index 0 and rate type GUID at index 1,
        ''' which together identify the record for the zone-times step.
        ''' </summary>
        Public Class SelectZoneTimesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schZoneTimes As New Common.Schema.UCE_ZoneTimes

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.GUID, True) & " FROM UCE_ZoneTimes")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.ZoneGroupsGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" AND (")
                    .AddSQLExpression(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.RateTypesGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" )")
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchZoneTimes() As Common.Schema.UCE_ZoneTimes
                Get
                    Return m_schZoneTimes
                End Get
            End Property

            Public Property ZoneGroupsGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property RateTypesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Finds a dial code by group GUID at index 0 and code text at index 1. The code is
        ''' compared as a string, so '0044' and '44' are different codes.
        ''' </summary>
        Public Class SelectDialCodesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDialCodes As New Common.Schema.UCE_DialCodes

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.GUID, True) & " FROM UCE_DialCodes")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.DialCodesGroupGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" AND (")
                    .AddSQLExpression(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.Code), "=", String.Empty, DbType.String)
                    .AddRawSQLText(" )")
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchDialCodes() As Common.Schema.UCE_DialCodes
                Get
                    Return m_schDialCodes
                End Get
            End Property

            Public Property DialCodesGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property Code() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Finds an association by three keys: pricing group at index 0, dial codes group at 1 and
        ''' dial code at 2. Each later condition is bracketed by its own raw ' AND (' and ' )'.
        ''' </summary>
        Public Class SelectCallDialRateZoneAssocCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallDialRateZoneAssoc As New Common.Schema.UCE_CallDialRateZoneAssoc

            Public Sub New()
                m_daoHelper = New DAOHelper()
                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("SELECT " & m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.GUID, True) & " FROM UCE_CallDialRateZoneAssoc")
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" AND (")
                    .AddSQLExpression(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" )")
                    .AddRawSQLText(" AND (")
                    .AddSQLExpression(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID), "=", Guid.Empty, DbType.Guid)
                    .AddRawSQLText(" )")
                    m_dbCmd = .BuildDbCommand
                End With
            End Sub

            Public ReadOnly Property SchCallDialRateZoneAssoc() As Common.Schema.UCE_CallDialRateZoneAssoc
                Get
                    Return m_schCallDialRateZoneAssoc
                End Get
            End Property

            ''' <summary>
            ''' Index 0, the pricing group. The dial-code step sets it to either the selected group
            ''' or the group currently being visited.
            ''' </summary>
            Public Property CallPricingGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property DialCodesGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property
            Public Property DialCodeGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class


        ''' <summary>
        ''' Inserts a call type with only Call_Type bound as a parameter. The Pricing column is
        ''' written as the literal 'FALSE' in the SQL text, so every new call type starts with that
        ''' value.
        ''' </summary>
        Public Class InsertCallTypesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallTypes As New Common.Schema.UCE_CallTypes

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_CallTypes")
                    .AddRawSQLText("(" & m_schCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type, False) & ",")
                    .AddRawSQLText(m_schCallTypes.Fn(Common.Schema.UCE_CallTypes.Fields.Pricing, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    ' The only parameter, so CallType reads and writes Parameters(0).
                    .AddSQLParameter(Common.Schema.UCE_CallTypes.Fields.Call_Type.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(",'FALSE')")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchCallTypePricing() As Common.Schema.UCE_CallTypes
                Get
                    Return m_schCallTypes
                End Get
            End Property

            Public Property CallType() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Runs the INSERT through ExecuteNonQuery, so the row goes to the database at once
            ''' with no DataTable involved. The new key is not returned, which is why callers select
            ''' again.
            ''' </summary>
            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Inserts a dial codes group with only its name. The GUID is read back afterwards through
        ''' SelectDialCodesGroupCommand.
        ''' </summary>
        Public Class InsertDialCodesGroupCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDialCodesGroup As New Common.Schema.UCE_DialCodesGroup

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_DialCodesGroup")
                    .AddRawSQLText("(" & m_schDialCodesGroup.Fn(Common.Schema.UCE_DialCodesGroup.Fields.Dial_Codes_Group, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(Common.Schema.UCE_DialCodesGroup.Fields.Dial_Codes_Group.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchDialCodesGroup() As Common.Schema.UCE_DialCodesGroup
                Get
                    Return m_schDialCodesGroup
                End Get
            End Property

            Public Property DialCodesGroup() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Writes straight to the database. Running it twice with the same name inserts a
            ''' second row unless the database refuses it.
            ''' </summary>
            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Inserts one pricing row. The ten columns are listed in the same order as the ten
        ''' parameters, which the properties then address as indexes 0 to 9.
        ''' </summary>
        Public Class InsertCallTypePricingCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallTypePricing As New Common.Schema.UCE_CallTypePricing

            Public Sub New()
                m_daoHelper = New DAOHelper()


                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_CallTypePricing")
                    .AddRawSQLText("(" & m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.CallTypeGUID, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.CallPricingGroupGUID, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.First_Period, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.First_Cost, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.Other_Period, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.Other_Cost, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.Grace_Time, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.Adjustment, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.DialCodesGroupGUID, False) & ",")
                    .AddRawSQLText(m_schCallTypePricing.Fn(Common.Schema.UCE_CallTypePricing.Fields.Use_Zone_Billing, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.CallTypeGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.CallPricingGroupGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.First_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.First_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Other_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Other_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Grace_Time.ToString, 0, DbType.Byte)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Adjustment.ToString, 0, DbType.Byte)
                    .AddRawSQLText(",")
                    ' The dial codes group starts as DBNull, so until a caller sets a group, the
                    ' column is inserted as NULL.
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.DialCodesGroupGUID.ToString, DBNull.Value, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Use_Zone_Billing.ToString, False, DbType.Boolean)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchCallTypePricing() As Common.Schema.UCE_CallTypePricing
                Get
                    Return m_schCallTypePricing
                End Get
            End Property

            Public Property CallTypeGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Property CallPricingGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Property FirstPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Property FirstCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property

            Public Property OtherPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property

            Public Property OtherCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(5).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(5).Value = Value
                End Set
            End Property

            Public Property GraceTime() As Byte
                Get
                    Return DirectCast(m_dbCmd.Parameters(6).Value, Byte)
                End Get
                Set(ByVal Value As Byte)
                    m_dbCmd.Parameters(6).Value = Value
                End Set
            End Property

            Public Property Adjustment() As Byte
                Get
                    Return DirectCast(m_dbCmd.Parameters(7).Value, Byte)
                End Get
                Set(ByVal Value As Byte)
                    m_dbCmd.Parameters(7).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' The getter maps a DBNull parameter to Nothing. The setter maps Guid.Empty to DBNull,
            ''' so callers pass Guid.Empty to mean no group. A Nothing value fails the comparison
            ''' and is stored as given.
            ''' </summary>
            Public Property DialCodesGroupGUID() As Nullable(Of Guid)
                Get
                    If IsDBNull(m_dbCmd.Parameters(8).Value) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_dbCmd.Parameters(8).Value, Guid)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Guid))
                    If Value = Guid.Empty Then
                        m_dbCmd.Parameters(8).Value = DBNull.Value
                    Else
                        m_dbCmd.Parameters(8).Value = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Index 9, the last column listed in New.
            ''' </summary>
            Public Property UseZoneBilling() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(9).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(9).Value = Value
                End Set
            End Property

            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class


        ''' <summary>
        ''' Inserts a rate group with only its name. The rates step reads the new GUID back with
        ''' SelectRateGroupsCommand.
        ''' </summary>
        Public Class InsertRateGroupsCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRateGroups As New UCE_RateGroups

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_RateGroups")
                    .AddRawSQLText("(" & m_schRateGroups.Fn(UCE_RateGroups.Fields.Rate_Group, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(UCE_RateGroups.Fields.Rate_Group.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchRateGroups() As Common.Schema.UCE_RateGroups
                Get
                    Return m_schRateGroups
                End Get
            End Property

            Public Property RateGroup() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Inserts a rate type with only its name, for the rates and zone-times steps.
        ''' </summary>
        Public Class InsertRateTypesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRateTypes As New UCE_RateTypes

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_RateTypes")
                    .AddRawSQLText("(" & m_schRateTypes.Fn(UCE_RateTypes.Fields.Rate_Type, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(UCE_RateTypes.Fields.Rate_Type.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchRateGroups() As Common.Schema.UCE_RateTypes
                Get
                    Return m_schRateTypes
                End Get
            End Property

            Public Property RateType() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Inserts a rate with group and type keys at indexes 0 and 1, then the four amounts at 2
        ''' to 5. Period and cost parameters alternate in the same order as the column list.
        ''' </summary>
        Public Class InsertRatesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRates As New Common.Schema.UCE_Rates

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_Rates")
                    .AddRawSQLText("(" & m_schRates.Fn(Common.Schema.UCE_Rates.Fields.RateGroupsGUID, False) & ",")
                    .AddRawSQLText(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.RateTypesGUID, False) & ",")
                    .AddRawSQLText(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.First_Period, False) & ",")
                    .AddRawSQLText(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.First_Cost, False) & ",")
                    .AddRawSQLText(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.Other_Period, False) & ",")
                    .AddRawSQLText(m_schRates.Fn(Common.Schema.UCE_Rates.Fields.Other_Cost, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.RateGroupsGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.RateTypesGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.First_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.First_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.Other_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.Other_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchRates() As Common.Schema.UCE_Rates
                Get
                    Return m_schRates
                End Get
            End Property

            Public Property RateGroupsGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property RateTypesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Property FirstPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Index 3, bound as DbType.Single, so the cost is held in single precision when sent.
            ''' </summary>
            Public Property FirstCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property

            Public Property OtherPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property

            Public Property OtherCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(5).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(5).Value = Value
                End Set
            End Property


            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Inserts a zone group with only its name. The zone-times step reads the new key back with
        ''' SelectZoneGroupsCommand.
        ''' </summary>
        Public Class InsertZoneGroupsCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schZoneGroups As New UCE_ZoneGroups

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_ZoneGroups")
                    .AddRawSQLText("(" & m_schZoneGroups.Fn(UCE_ZoneGroups.Fields.Zone_Group, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(UCE_ZoneGroups.Fields.Zone_Group.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchRateGroups() As Common.Schema.UCE_ZoneGroups
                Get
                    Return m_schZoneGroups
                End Get
            End Property

            Public Property ZoneGroup() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Inserts a zone-times record with eleven parameters: the two keys, start and end times at
        ''' 2 and 3, and the day flags Monday to Sunday at 4 to 10.
        ''' </summary>
        Public Class InsertZoneTimesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schZoneTimes As New Common.Schema.UCE_ZoneTimes

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_ZoneTimes")
                    .AddRawSQLText("(" & m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.ZoneGroupsGUID, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.RateTypesGUID, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Start_Time, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.End_Time, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Monday, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Tuesday, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Wednesday, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Thursday, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Friday, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Saturday, False) & ",")
                    .AddRawSQLText(m_schZoneTimes.Fn(Common.Schema.UCE_ZoneTimes.Fields.Sunday, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.ZoneGroupsGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.RateTypesGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    ' The starting values are texts typed as DateTime. The zone-times step always
                    ' sets StartTime and EndTime to DateTime values before running, so those texts
                    ' are not what it sends.
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Start_Time.ToString, "12:00:00 AM", DbType.DateTime)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.End_Time.ToString, "11:59:59 PM", DbType.DateTime)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Monday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Tuesday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Wednesday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Thursday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Friday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Saturday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Sunday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchZoneTimes() As Common.Schema.UCE_ZoneTimes
                Get
                    Return m_schZoneTimes
                End Get
            End Property

            Public Property ZoneGroupsGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property RateTypesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Index 2. The zone-times step passes a value already moved onto 1/1/1900.
            ''' </summary>
            Public Property StartTime() As DateTime
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, DateTime)
                End Get
                Set(ByVal Value As DateTime)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Property EndTime() As DateTime
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, DateTime)
                End Get
                Set(ByVal Value As DateTime)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property

            Public Property Monday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property

            Public Property Tuesday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(5).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(5).Value = Value
                End Set
            End Property
            Public Property Wednesday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(6).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(6).Value = Value
                End Set
            End Property
            Public Property Thursday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(7).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(7).Value = Value
                End Set
            End Property
            Public Property Friday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(8).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(8).Value = Value
                End Set
            End Property
            Public Property Saturday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(9).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(9).Value = Value
                End Set
            End Property
            Public Property Sunday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(10).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(10).Value = Value
                End Set
            End Property


            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Inserts a dial code. Country, State and City start as DBNull and Abbv as an empty
        ''' string, so fields a caller never sets are stored as NULL, except Abbv.
        ''' </summary>
        Public Class InsertDialCodesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDialCodes As New Common.Schema.UCE_DialCodes

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_DialCodes")
                    .AddRawSQLText("(" & m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.DialCodesGroupGUID, False) & ",")
                    .AddRawSQLText(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.Code, False) & ",")
                    .AddRawSQLText(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.Country, False) & ",")
                    .AddRawSQLText(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.State, False) & ",")
                    .AddRawSQLText(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.Abbv, False) & ",")
                    .AddRawSQLText(m_schDialCodes.Fn(Common.Schema.UCE_DialCodes.Fields.City, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.DialCodesGroupGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.Code.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.Country.ToString, DBNull.Value, DbType.String)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.State.ToString, DBNull.Value, DbType.String)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.Abbv.ToString, String.Empty, DbType.String)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.City.ToString, DBNull.Value, DbType.String)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchDialCodes() As Common.Schema.UCE_DialCodes
                Get
                    Return m_schDialCodes
                End Get
            End Property

            Public Property DialCodesGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property Code() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property
            ''' <summary>
            ''' Reading Country before a value is set throws InvalidCastException, because the
            ''' parameter starts as DBNull and DirectCast to String does not accept it. The same
            ''' holds for State and City.
            ''' </summary>
            Public Property Country() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Property State() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property
            ''' <summary>
            ''' Index 4. The dial-code step sets it on every row, even when blank.
            ''' </summary>
            Public Property Abbv() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property
            Public Property City() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(5).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(5).Value = Value
                End Set
            End Property


            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Inserts an association. The three keys at indexes 0 to 2 start as Guid.Empty, while the
        ''' rate and zone group columns at 3 and 4 start as DBNull.
        ''' </summary>
        Public Class InsertCallDialRateZoneAssocCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallDialRateZoneAssoc As New Common.Schema.UCE_CallDialRateZoneAssoc

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("INSERT INTO UCE_CallDialRateZoneAssoc")
                    .AddRawSQLText("(" & m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID, False) & ",")
                    .AddRawSQLText(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID, False) & ",")
                    .AddRawSQLText(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID, False) & ",")
                    .AddRawSQLText(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.RateGroupsGUID, False) & ",")
                    .AddRawSQLText(m_schCallDialRateZoneAssoc.Fn(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID, False) & ")")
                    .AddRawSQLText(" VALUES (")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID.ToString, Guid.Empty, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.RateGroupsGUID.ToString, DBNull.Value, DbType.Guid)
                    .AddRawSQLText(",")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID.ToString, DBNull.Value, DbType.Guid)
                    .AddRawSQLText(")")
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchCallDialRateZoneAssoc() As Common.Schema.UCE_CallDialRateZoneAssoc
                Get
                    Return m_schCallDialRateZoneAssoc
                End Get
            End Property

            Public Property CallPricingGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
            Public Property DialCodesGroupGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property
            Public Property DialCodeGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Like the other nullable wrappers, Guid.Empty becomes DBNull on the way in and DBNull
            ''' becomes Nothing on the way out, so a NULL rate group reads back as Nothing.
            ''' </summary>
            Public Property RateGroupsGUID() As Nullable(Of Guid)
                Get
                    If IsDBNull(m_dbCmd.Parameters(3).Value) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_dbCmd.Parameters(3).Value, Guid)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Guid))
                    If Value = Guid.Empty Then
                        m_dbCmd.Parameters(3).Value = DBNull.Value
                    Else
                        m_dbCmd.Parameters(3).Value = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Index 4. The same Guid.Empty-to-DBNull mapping applies, so placeholder associations
            ''' store NULL here.
            ''' </summary>
            Public Property ZoneGroupsGUID() As Nullable(Of Guid)
                Get
                    If IsDBNull(m_dbCmd.Parameters(4).Value) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_dbCmd.Parameters(4).Value, Guid)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Guid))
                    If Value = Guid.Empty Then
                        m_dbCmd.Parameters(4).Value = DBNull.Value
                    Else
                        m_dbCmd.Parameters(4).Value = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Each call adds one association row immediately. Callers check for an existing one
            ''' with SelectCallDialRateZoneAssocCommand first.
            ''' </summary>
            Public Sub InsertToDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Updates one pricing row. The SET list uses the enum member names as column names, and
        ''' the WHERE clause uses the literal column GUID. The row's key is the ninth parameter, at
        ''' index 8.
        ''' </summary>
        Public Class UpdateCallTypePricingCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallTypePricing As New Common.Schema.UCE_CallTypePricing

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("UPDATE UCE_CallTypePricing SET ")
                    .AddRawSQLText(Common.Schema.UCE_CallTypePricing.Fields.First_Period.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.First_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.First_Cost.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.First_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.Other_Period.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Other_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.Other_Cost.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Other_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.Grace_Time.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Grace_Time.ToString, 0, DbType.Byte)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.Adjustment.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Adjustment.ToString, 0, DbType.Byte)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.DialCodesGroupGUID.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.DialCodesGroupGUID.ToString, DBNull.Value, DbType.Guid)
                    .AddRawSQLText("," & Common.Schema.UCE_CallTypePricing.Fields.Use_Zone_Billing.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallTypePricing.Fields.Use_Zone_Billing.ToString, False, DbType.Boolean)
                    .AddRawSQLText(" WHERE ")
                    ' Added last, so the key lands at index 8 after the eight SET parameters.
                    .AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchCallTypePricing() As Common.Schema.UCE_CallTypePricing
                Get
                    Return m_schCallTypePricing
                End Get
            End Property

            Public Property FirstPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Property FirstCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Property OtherPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Property OtherCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property

            Public Property GraceTime() As Byte
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Byte)
                End Get
                Set(ByVal Value As Byte)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property

            Public Property Adjustment() As Byte
                Get
                    Return DirectCast(m_dbCmd.Parameters(5).Value, Byte)
                End Get
                Set(ByVal Value As Byte)
                    m_dbCmd.Parameters(5).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Index 6, with the same Guid.Empty-to-DBNull mapping as the insert, so an update can
            ''' clear a previously stored group.
            ''' </summary>
            Public Property DialCodesGroupGUID() As Nullable(Of Guid)
                Get
                    If IsDBNull(m_dbCmd.Parameters(6).Value) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_dbCmd.Parameters(6).Value, Guid)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Guid))
                    If Value = Guid.Empty Then
                        m_dbCmd.Parameters(6).Value = DBNull.Value
                    Else
                        m_dbCmd.Parameters(6).Value = Value
                    End If
                End Set
            End Property

            Public Property UseZoneBilling() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(7).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(7).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Binds the WHERE key. Leaving it at its Guid.Empty start value would match only a row
            ''' with that key.
            ''' </summary>
            Public Property CallTypePricingGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(8).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(8).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Runs the UPDATE through ExecuteNonQuery. The affected-row count is not returned to
            ''' the caller.
            ''' </summary>
            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Updates a rate's four amounts at indexes 0 to 3, found by its GUID at index 4. The
        ''' rate's group and type are not in the SET list.
        ''' </summary>
        Public Class UpdateRatesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schRates As New Common.Schema.UCE_Rates

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("UPDATE UCE_Rates SET ")
                    .AddRawSQLText(Common.Schema.UCE_Rates.Fields.First_Period.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.First_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText("," & Common.Schema.UCE_Rates.Fields.First_Cost.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.First_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText("," & Common.Schema.UCE_Rates.Fields.Other_Period.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.Other_Period.ToString, 0, DbType.Int32)
                    .AddRawSQLText("," & Common.Schema.UCE_Rates.Fields.Other_Cost.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_Rates.Fields.Other_Cost.ToString, 0.0, DbType.Single)
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchRates() As Common.Schema.UCE_Rates
                Get
                    Return m_schRates
                End Get
            End Property

            Public Property FirstPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Property FirstCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Property OtherPeriod() As Integer
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Property OtherCost() As Single
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, Single)
                End Get
                Set(ByVal Value As Single)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Index 4, the WHERE key, added after the four SET parameters in New.
            ''' </summary>
            Public Property RatesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property


            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Updates a zone-times record's start and end times and seven day flags, found by the GUID
        ''' at index 9.
        ''' </summary>
        Public Class UpdateZoneTimesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schZoneTimes As New Common.Schema.UCE_ZoneTimes

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("UPDATE UCE_ZoneTimes SET ")
                    .AddRawSQLText(Common.Schema.UCE_ZoneTimes.Fields.Start_Time.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Start_Time.ToString, "12:00:00 AM", DbType.DateTime)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.End_Time.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.End_Time.ToString, "11:59:59 PM", DbType.DateTime)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Monday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Monday.ToString, False, DbType.Boolean)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Tuesday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Tuesday.ToString, False, DbType.Boolean)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Wednesday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Wednesday.ToString, False, DbType.Boolean)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Thursday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Thursday.ToString, False, DbType.Boolean)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Friday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Friday.ToString, False, DbType.Boolean)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Saturday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Saturday.ToString, False, DbType.Boolean)
                    .AddRawSQLText("," & Common.Schema.UCE_ZoneTimes.Fields.Sunday.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_ZoneTimes.Fields.Sunday.ToString, False, DbType.Boolean)
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchZoneTimes() As Common.Schema.UCE_ZoneTimes
                Get
                    Return m_schZoneTimes
                End Get
            End Property

            Public Property StartTime() As DateTime
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, DateTime)
                End Get
                Set(ByVal Value As DateTime)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Property EndTime() As DateTime
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, DateTime)
                End Get
                Set(ByVal Value As DateTime)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            Public Property Monday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Property Tuesday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property
            Public Property Wednesday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property
            Public Property Thursday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(5).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(5).Value = Value
                End Set
            End Property
            Public Property Friday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(6).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(6).Value = Value
                End Set
            End Property
            Public Property Saturday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(7).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(7).Value = Value
                End Set
            End Property
            Public Property Sunday() As Boolean
                Get
                    Return DirectCast(m_dbCmd.Parameters(8).Value, Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_dbCmd.Parameters(8).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Lower-case property name, used as written by the zone-times step. Index 9 is the
            ''' WHERE key.
            ''' </summary>
            Public Property zoneTimesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(9).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(9).Value = Value
                End Set
            End Property


            ''' <summary>
            ''' Runs the UPDATE directly; the record's zone group and rate type are not touched.
            ''' </summary>
            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
        ''' <summary>
        ''' Updates a dial code's country, state, abbreviation and city at indexes 0 to 3, found by
        ''' the GUID at index 4. Country, State and City start as DBNull.
        ''' </summary>
        Public Class UpdateDialCodesCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDialCodes As New Common.Schema.UCE_DialCodes

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("UPDATE UCE_DialCodes SET ")
                    .AddRawSQLText(Common.Schema.UCE_DialCodes.Fields.Country.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.Country.ToString, DBNull.Value, DbType.String)
                    .AddRawSQLText("," & Common.Schema.UCE_DialCodes.Fields.State.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.State.ToString, DBNull.Value, DbType.String)
                    .AddRawSQLText("," & Common.Schema.UCE_DialCodes.Fields.Abbv.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.Abbv.ToString, String.Empty, DbType.String)
                    .AddRawSQLText("," & Common.Schema.UCE_DialCodes.Fields.City.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_DialCodes.Fields.City.ToString, DBNull.Value, DbType.String)
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchDialCodes() As Common.Schema.UCE_DialCodes
                Get
                    Return m_schDialCodes
                End Get
            End Property

            ''' <summary>
            ''' DirectCast to String throws if the parameter still holds its starting DBNull, so
            ''' read it only after setting it.
            ''' </summary>
            Public Property Country() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            Public Property State() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(1).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property
            Public Property Abbv() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property
            Public Property City() As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(3).Value, String)
                End Get
                Set(ByVal Value As String)
                    m_dbCmd.Parameters(3).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Index 4, the WHERE key, set by the dial-code step from the key found by its select.
            ''' </summary>
            Public Property DialCodesGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(4).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(4).Value = Value
                End Set
            End Property

            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Sets only the rate group and zone group columns, finding the association by the GUID at
        ''' index 2. Its WHERE column name comes from Fields.GUID.ToString, while the other update
        ''' commands write the literal 'GUID'.
        ''' </summary>
        Public Class UpdateCallDialRateZoneAssocCommand
            Implements IDisposable
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schCallDialRateZoneAssoc As New Common.Schema.UCE_CallDialRateZoneAssoc

            Public Sub New()
                m_daoHelper = New DAOHelper()

                With New DAOHelper.DAOCommandBuilder(m_daoHelper)
                    .AddRawSQLText("UPDATE UCE_CallDialRateZoneAssoc SET ")
                    .AddRawSQLText(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.RateGroupsGUID.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.RateGroupsGUID.ToString, DBNull.Value, DbType.Guid)
                    .AddRawSQLText("," & Common.Schema.UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID.ToString & "=")
                    .AddSQLParameter(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.ZoneGroupsGUID.ToString, DBNull.Value, DbType.Guid)
                    .AddRawSQLText(" WHERE ")
                    .AddSQLExpression(Common.Schema.UCE_CallDialRateZoneAssoc.Fields.GUID.ToString, "=", Guid.Empty, DbType.Guid)
                    m_dbCmd = .BuildDbCommand()
                End With
            End Sub

            Public ReadOnly Property SchCallDialRateZoneAssoc() As Common.Schema.UCE_CallDialRateZoneAssoc
                Get
                    Return m_schCallDialRateZoneAssoc
                End Get
            End Property

            ''' <summary>
            ''' Index 0. Guid.Empty is stored as DBNull, which is how the dial-code step clears an
            ''' association's rate group when the row gives ID 0.
            ''' </summary>
            Public Property RateGroupsGUID() As Nullable(Of Guid)
                Get
                    If IsDBNull(m_dbCmd.Parameters(0).Value) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Guid))
                    If Value = Guid.Empty Then
                        m_dbCmd.Parameters(0).Value = DBNull.Value
                    Else
                        m_dbCmd.Parameters(0).Value = Value
                    End If
                End Set
            End Property

            Public Property ZoneGroupsGUID() As Nullable(Of Guid)
                Get
                    If IsDBNull(m_dbCmd.Parameters(1).Value) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Guid))
                    If Value = Guid.Empty Then
                        m_dbCmd.Parameters(1).Value = DBNull.Value
                    Else
                        m_dbCmd.Parameters(1).Value = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Index 2, the WHERE key, set to the key found by SelectCallDialRateZoneAssocCommand.
            ''' </summary>
            Public Property CallDialRateZoneAssocGUID() As Guid
                Get
                    Return DirectCast(m_dbCmd.Parameters(2).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(2).Value = Value
                End Set
            End Property

            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

#Region "IDisposable Support"
            Private disposedValue As Boolean = False
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region
        End Class
    End Class

End Class
