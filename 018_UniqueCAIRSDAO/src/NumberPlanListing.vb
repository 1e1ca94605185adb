' Reads and writes number plan listings, the single directory numbers that belong to a number
' plan, on top of DAOBase, with ManageCustomActionKey routing each action key in the model state
' to a handler. Requests whose DataSet holds a NumberPlanRangeOverview table are range requests:
' UpdateRangeDataHelper expands a start and end number into listing rows to insert, update or
' delete. DoListRange works the other way and collapses sorted listings into range rows. Switch
' sync sends each out-of-sync record back through ProcessRequest as an INSERT, a DELETE, or a
' SELECT followed by an UPDATE. The model state HashTable carries inputs such as GUID and DataSet,
' and handlers leave their results under DataSet or ReturnValue.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Cairs
Imports Unique.DTO

''' <summary>
''' Some actions change m_settings on the instance (SourceSchema, ParentGuidFieldName), and nothing
''' shown here resets them, so a later request on the same instance sees the values left by an
''' earlier one.
''' </summary>
Public Class NumberPlanListing
    Inherits DAOBase

#Region " Construction "

    Public Sub New()
        ' Settings is Shared, so it can build the helper before the base object exists and hand it
        ' to the base constructor.
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        ' The helper gets the label "Directory Number" and the ExcludeAllActions option; the rest
        ' of the routing is done by ManageCustomActionKey below.
        Dim baseHelper As New DAOBase.DAOBaseHelper("Directory Number", DAOBase.DAOBaseHelper.Options.ExcludeAllActions)
        With baseHelper
            .ParentGuidFieldName = Common.Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString
            ' With NumberPlanGUID as parent key and primary sort, and Directory_Number as
            ' secondary sort, default lists come out grouped by plan and ordered by number inside
            ' each plan.
            .PrimarySortField = Common.Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString
            .SecondarySortField = Common.Schema.NumberPlanListing.Fields.Directory_Number.ToString
            .Actions.SelectKey = "NumberPlanListing.SELECT"
            .Displays.List = "NumberPlanListing.List"
            ' Insert and update screens reuse the same display key as the plain list.
            .Displays.InsertUpdate = "NumberPlanListing.List"
        End With
        Return baseHelper
    End Function

#End Region

#Region " ManageCustomActionKey "

    ''' <summary>
    ''' Unknown keys fall through to the base class. INSERT and UPDATE look for a
    ''' NumberPlanRangeOverview table in the DataSet to choose between range and single-row
    ''' handling, so a DataSet must be present for them. DELETE only checks whether any DataSet key
    ''' exists, because a single delete arrives with just a GUID, as DoNotInSwitch builds it.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "NumberPlanListing.INSERT"
                ' DirectCast on a missing DataSet entry yields Nothing, so the Tables access fails
                ' rather than falling back to the single-row path.
                If DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables.Contains("NumberPlanRangeOverview") Then
                    Me.DoInsertRange(p_modelState)
                Else
                    ' The listing schema is set as the source schema right before the base insert
                    ' so that the base class works against the NumberPlanListing table.
                    Me.m_settings.SourceSchema = New Schema.NumberPlanListing
                    MyBase.DoInsert(p_modelState)
                End If

            Case "NumberPlanListing.UPDATE"
                If DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables.Contains("NumberPlanRangeOverview") Then
                    Me.DoUpdateRange(p_modelState)
                Else
                    Me.m_settings.SourceSchema = New Schema.NumberPlanListing
                    MyBase.DoUpdate(p_modelState)
                End If

            Case "NumberPlanListing.DELETE"
                ' Presence of the key alone sends the request to the range helper, which then
                ' expects a NumberPlanRangeOverview table inside it.
                If p_modelState.HashTable.Contains("DataSet") Then
                    Me.DoDeleteRange(p_modelState)
                Else
                    Me.m_settings.SourceSchema = New Common.Schema.NumberPlanListing
                    MyBase.DoDelete(p_modelState)
                End If

            Case "NumberPlanListing.LIST.Range"
                Me.DoListRange(p_modelState)

            Case "NumberPlanListing.LIST"
                Me.DoListByDisplayKey(p_modelState, "NumberPlanListing.List")

            Case "NumberPlanListing.LIST.Assigned"
                Me.DoListByDisplayKey(p_modelState, "NumberPlanListing.ListAssigned")

            Case "NumberPlanListing.LIST.Available"
                Me.DoListByDisplayKey(p_modelState, "NumberPlanListing.ListAvailable")

            Case "NumberPlanListing.LIST.BySwitch"
                ' The parent key switches to SwitchGUID so the base list filters by switch instead
                ' of by plan; the new value stays on m_settings afterwards.
                Me.m_settings.ParentGuidFieldName = Common.Schema.NumberPlanListing.Fields.SwitchGUID.ToString
                Me.DoListByDisplayKey(p_modelState, "NumberPlanListing.ListBySwitch")

            Case "NumberPlanListing.UPDATE.PerformSync"
                ' The current privileges are passed in; Do_PerformSync stores them back into
                ' m_UserPrivs for the nested ProcessRequest calls it makes.
                Me.Do_PerformSync(p_modelState, m_UserPrivs)

            Case "NumberPlanListing.SELECT"
                MyBase.DoSelect(p_modelState)

            Case "NumberPlanListing.INSERT.BEGIN"
                Me.Do_InsertBegin(p_modelState)

            Case "NumberPlanListing.INSERT.AddCommercialNumber"
                Me.Do_AddCommercialLine(p_modelState)

            Case "NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitch"
                Me.Do_GetNumberGuidBySiteAndSwitch(p_modelState)
            Case "NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitchIgnoreReserved"
                Me.Do_GetNumberGuidBySiteAndSwitchIgnoreReserved(p_modelState)
            Case "NumberPlanListing.UPDATE.UpdateCiscoSetsWithNplGuid"
                ' This is a Shared bulk update that takes nothing from the model state.
                Me.Do_UpdateCiscoRecordsWithCorrectNumberPlanListingGuid()
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' When the caller supplies both Start_Number and End_Number keys (the range screen's field
    ''' names), two Directory_Number bounds are added to the search group before the base list runs.
    ''' The bounds use DbType.String, so the comparison is by characters: with 5100 and 5200, the
    ''' listing 5150 matches, and so does 51000, because it sorts between the two strings.
    ''' </summary>
    Protected Overrides Function DoList_WithSearch(ByVal p_modelState As Utilities.ModelState,
                                                   ByVal searchGroup As Search.Group,
                                                   ByVal displayKeyList As String,
                                                   Optional ByVal sqlOrderByClause As String = Nothing,
                                                   Optional ByVal customDropDownSearchGroup As Search.Group = Nothing) As DataSet

        'NPL is now NOT a dial plan list, but a individual listings list, so in a filter list you now need to manually add
        'search items for range and list,  so if you searching in the range list screen 5100 to 5200, then search in NPL list
        'you will only see listings between 5100 and 5200

        Dim startItemFieldName As String = Common.Schema.NumberPlanRangeOverview.Fields.Start_Number.ToString
        Dim endItemFieldName As String = Common.Schema.NumberPlanRangeOverview.Fields.End_Number.ToString
        ' Both keys must be present; one bound alone adds no filter at all.
        If p_modelState.HashTable.Contains(startItemFieldName) AndAlso p_modelState.HashTable.Contains(endItemFieldName) Then
            Dim startNum As String = p_modelState.HashTable(startItemFieldName).ToString
            Dim endNum As String = p_modelState.HashTable(endItemFieldName).ToString
            Dim listingFieldName As String = Common.Schema.NumberPlanListing.Fields.Directory_Number.ToString
            searchGroup.AddItemToSearch(New Search.Item(listingFieldName, ">=", startNum, DbType.String, "", Search.SimpleSqlFunctionType.None))
            searchGroup.AddItemToSearch(New Search.Item(listingFieldName, "<=", endNum, DbType.String, "", Search.SimpleSqlFunctionType.None))

        End If

        Return MyBase.DoList_WithSearch(p_modelState, searchGroup, displayKeyList, sqlOrderByClause, customDropDownSearchGroup)
    End Function

#Region " Do Functions "

    ''' <summary>
    ''' The assigned view bypasses the base list and queries the DirectoryNumberBySwitch view
    ''' directly, using the model state's GUID as the number plan GUID. Every other display key goes
    ''' to the base DoList, using whatever ParentGuidFieldName is currently set and the base
    ''' order-by clause.
    ''' </summary>
    Private Sub DoListByDisplayKey(ByVal p_modelState As ModelState, ByVal displayKey As String)
        If displayKey = "NumberPlanListing.ListAssigned" Then
            Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
            Dim ds As New DataSet
            With daoHelp
                ds = .DB.ExecuteDataSet(GetDirectoryNumberBySwitchList_NumberPlanGUIDCommand(daoHelp, p_modelState.HashTable("GUID")))
            End With
            ' The result replaces any existing DataSet entry, since assignment through the indexer
            ' overwrites instead of adding.
            p_modelState.HashTable("DataSet") = ds
        Else
            MyBase.DoList(p_modelState, displayKey, m_settings.ParentGuidFieldName, DoList_OrderByClause())
        End If
    End Sub

    ''' <summary>
    ''' The query returns distinct Directory_Number and SwitchGUID pairs for the plan whose Status
    ''' is Assigned, ordered by number. The plan GUID is placed into the SQL text through
    ''' String.Format, which writes it in the standard hyphenated form.
    ''' </summary>
    Private Function GetDirectoryNumberBySwitchList_NumberPlanGUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanMainGuid As Guid) As System.Data.Common.DbCommand
        Dim schemaDNBS As New Schema.View.DirectoryNumberBySwitch
        Dim schNpl As New Schema.NumberPlanListing
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        cmdBuilder.AddRawSQLText(String.Format("SELECT DISTINCT {0}, {1} From {2}", Schema.View.DirectoryNumberBySwitch.Fields.Directory_Number, Schema.View.DirectoryNumberBySwitch.Fields.SwitchGUID, schemaDNBS.ViewName))
        cmdBuilder.AddRawSQLText(String.Format(" WHERE {0}='{1}' and {2}='Assigned'", Schema.View.DirectoryNumberBySwitch.Fields.NumberPlanGUID, numberPlanMainGuid, Schema.View.DirectoryNumberBySwitch.Fields.Status))
        ' The ORDER BY uses the NumberPlanListing enum name, which resolves to Directory_Number,
        ' the same column name the view selects.
        cmdBuilder.AddRawSQLText(String.Format(" ORDER BY {0}", Schema.NumberPlanListing.Fields.Directory_Number))
        Return cmdBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' The returned DataSet holds only the range table. It is filled from the listings first, and
    ''' its columns are set up for display afterwards.
    ''' </summary>
    Private Sub DoListRange(ByVal p_modelState As ModelState)
        Dim schRange As New Schema.NumberPlanRangeOverview

        Dim ds As New DataSet
        Dim dtRange As DataTable = schRange.BuildTable
        ds.Tables.Add(dtRange)

        Me.DoListRange_FillRangeTable(p_modelState, dtRange, schRange)

        Me.DoListRange_SetColumnProperties(p_modelState, dtRange, schRange)

        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' A new range starts only when Directory_Number breaks sequence. A difference in any other
    ''' column falls into the empty Else branch and leaves isNewRange False, so switch or number
    ''' type changes do not split a range, and each range row takes those values from its first
    ''' listing. Example with 2000, 2001, 2002 and 2005: the result is two rows, 2000 to 2002 and
    ''' 2005 to 2005.
    ''' </summary>
    Private Sub DoListRange_FillRangeTable(ByVal p_modelState As ModelState, ByVal dtRange As DataTable, ByVal schRange As Schema.NumberPlanRangeOverview)
        ' Create all "Listing" rows (i.e. individual numbers stored in the database)
        ' located within the specified plan GUID
        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim schListing As New Schema.NumberPlanListing

        Dim planGuid As Guid = p_modelState.HashTable("GUID")
        ' The listings must come back ordered by number within the plan, because the range
        ' detection below compares each row only to the one before it.
        Dim dtListings As DataTable = DoListRange_FillListingsTable(p_modelState, planGuid, schListing, daoHelp)

        ' Step through each listing until we find different values in any column besides Number
        ' When we find a different set of values for a row, we need to compare that number to
        ' the number found in the previous row.
        ' If the current number is greater than the previous number by one (1), we know
        ' that the number is a part of the existing range.  If not, we need to end the current
        ' range and create a new range row and continue looping.

        Dim drRange As DataRow = Nothing
        Dim lastListingRow As DataRow = Nothing
        For Each drListing As DataRow In dtListings.Rows
            Dim isNewRange As Boolean = False
            ' The first row always opens a range. CompleteRange does nothing yet, because drRange
            ' is still Nothing.
            If lastListingRow Is Nothing Then
                isNewRange = True
            Else
                For Each dcListing As DataColumn In dtListings.Columns
                    ' Values are compared as strings. A duplicate listing with the same number
                    ' shows no difference in the number column, so it stays in the current range
                    ' instead of breaking it.
                    If drListing(dcListing).ToString <> lastListingRow(dcListing).ToString Then
                        If dcListing.ColumnName = schListing.Fn(Schema.NumberPlanListing.Fields.Directory_Number, False) Then
                            isNewRange = Not Me.DoListRange_FillRangeTable_IsNumberSequential(dcListing, drListing, lastListingRow)
                        Else
                            ' different objectid's are allowed
                        End If

                        If isNewRange Then
                            ' Once a break is known, the remaining columns need no checking.
                            Exit For
                        End If
                    End If
                Next
            End If

            If isNewRange Then
                ' The current range is closed with the previous row's number before the new range
                ' is opened, so its end is the last number of the run and never the number that
                ' broke it.
                Me.DoListRange_FillRangeTable_CompleteRange(drRange, lastListingRow, schListing, schRange)
                drRange = Me.DoListRange_FillRangeTable_StartNewRange(dtRange, drListing, schListing, schRange)
            End If
            lastListingRow = drListing
        Next
        ' This closes the final open range. With no listings at all, drRange is still Nothing and
        ' no row is produced.
        Me.DoListRange_FillRangeTable_CompleteRange(drRange, lastListingRow, schListing, schRange)

        ' AcceptChanges marks the built rows as Unchanged, so the range table looks like loaded
        ' data and not like pending inserts.
        dtRange.AcceptChanges()
    End Sub

    Private Sub DoListRange_FillRangeTable_CompleteRange(ByVal drRange As DataRow, ByVal lastListingRow As DataRow, ByVal schListing As Schema.NumberPlanListing, ByVal schRange As Schema.NumberPlanRangeOverview)
        ' This guard covers the very first listing and an empty listing set, when no range has
        ' been opened yet.
        If drRange Is Nothing Then Exit Sub
        drRange(schRange.Fn(Schema.NumberPlanRangeOverview.Fields.End_Number, False)) = lastListingRow(schListing.Fn(Schema.NumberPlanListing.Fields.Directory_Number, False))
    End Sub

    ''' <summary>
    ''' Two numbers count as consecutive only if they have the same length, the same characters
    ''' before the last three, and the last three digits differ by exactly one. For example, 2099 to
    ''' 2100 is consecutive, since the prefix is 2 for both and 99 equals 100 minus 1, while 2999 to
    ''' 3000 is not, because the prefixes 2 and 3 differ, so a new range starts there.
    ''' </summary>
    Private Function DoListRange_FillRangeTable_IsNumberSequential(ByVal dcNumber As DataColumn, ByVal drListing As DataRow, ByVal lastListingRow As DataRow) As Boolean
        Dim lastListing As String = lastListingRow(dcNumber).ToString
        Dim currentView As String = drListing(dcNumber).ToString
        ' A length change always breaks a range, so 999 followed by 1000 starts a new one.
        If lastListing.Length <> currentView.Length Then
            Return False
        Else
            ' first check if all but the last 3 digits are the same in both numbers.  if they are different at all, can't be sequentially numbered.
            If lastListing.Length > 3 Then
                If Left(lastListing, lastListing.Length - 3) <> Left(currentView, currentView.Length - 3) Then
                    Return False
                End If
            End If

            ' Only the previous number is tested with IsNumeric. A non-numeric previous number
            ' ends the range without any arithmetic.
            If IsNumeric(lastListing) Then
                Dim lastListingNumber As Int16 = CType(Right(lastListing, 3), Int16)
                Dim currentListingNumber As Int16 = CType(Right(currentView, 3), Int16)
                If lastListingNumber = currentListingNumber - 1 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End If
    End Function

    ''' <summary>
    ''' A new row takes the plan, switch and number type of the listing that starts it. The
    ''' listing's SwitchGUID goes into the Switch_Name column, which later gets a switch dropdown.
    ''' End_Number stays unset until CompleteRange closes the range. The row is added at once, so it
    ''' is in the table even while still open.
    ''' </summary>
    Private Function DoListRange_FillRangeTable_StartNewRange(ByVal dtRange As DataTable, ByVal drListing As DataRow, ByVal schListing As Schema.NumberPlanListing, ByVal schRange As Schema.NumberPlanRangeOverview) As DataRow
        Dim drRange As DataRow = dtRange.NewRow
        drRange(schRange.Fn(Schema.NumberPlanRangeOverview.Fields.NumberPlanGUID, False)) = drListing(schListing.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False))
        drRange(schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Switch_Name, False)) = drListing(schListing.Fn(Schema.NumberPlanListing.Fields.SwitchGUID, False))
        drRange(schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Number_Type, False)) = drListing(schListing.Fn(Schema.NumberPlanListing.Fields.Number_Type, False))
        drRange(schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Start_Number, False)) = drListing(schListing.Fn(Schema.NumberPlanListing.Fields.Directory_Number, False))
        dtRange.Rows.Add(drRange)
        Return drRange
    End Function

    ''' <summary>
    ''' With a search text, the listings come from the normal list path, so the ranges reflect the
    ''' same filtering the list screen applies. Without one, every listing of the plan is read,
    ''' ordered by NumberPlanGUID and then Directory_Number.
    ''' </summary>
    Private Function DoListRange_FillListingsTable(ByVal p_modelState As ModelState, ByVal planGuid As Guid _
                                              , ByVal schListing As Schema.NumberPlanListing, ByVal daoHelp As DAOHelper) As DataTable
        'Create a command to retrieve all number plan listings for the selected number plan
        'Note: This retrieval must simulate the Number plan listing list screen, by ordering the listings in the
        'same way the list screen does. The reason is that the intent here is to produce a grouping of the numbers
        '12345...12349, 12350...12354, 12355...12359 i.e. to allow any way that the listing occur in the database. 
        'If the order of the listings was changed, so that the Start listing was 12465 and the last listing 
        'is 12467, then 1. it is impossible to really tell for the user which number is start and which is the end
        'for a range, and 2. how would the Web UI map the user input to the DB if there was a range selected, 
        'for Config as BB to 2011 then to 2033 Assigned, if the DB stored 2012 then 2030, it becomes 
        'impossible to properly retrieve the assigned BB ranges from the DB for display, unless you close the
        'loop and check the database after each change. To avoid this use the same sorting code.
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelp)
        Dim searchText As String = String.Empty
        'Check if search text is in ModelState
        Dim hasSearch As Boolean = p_modelState.HashTable.Contains("SearchController_SearchText")

        If hasSearch Then
            searchText = p_modelState.HashTable("SearchController_SearchText").ToString
            ' A search text of only "=" is treated as no search at all.
            If searchText = "=" Then
                searchText = String.Empty
                hasSearch = False
            End If
        End If

        If hasSearch Then
            'Need to regenerate the where clause here. Pass existing modelstate according to 
            'buildlistmodel from CairsListControler but change action key.
            Dim modstateNumberPlanList As New Utilities.ModelState(String.Empty)
            modstateNumberPlanList.HashTable("GUID") = planGuid
            modstateNumberPlanList.HashTable("SearchController_SearchText") = searchText
            'Get the existing number plan listing
            Me.DoListByDisplayKey(modstateNumberPlanList, "NumberPlanListing.List")
            Dim dsOrigList As DataSet = DirectCast(modstateNumberPlanList.HashTable("DataSet"), DataSet)
            ' The first table of the list result is used as the listing table.
            Return dsOrigList.Tables(0)
        Else
            cmdBuilder.AddRawSQLText("SELECT * FROM ")
            cmdBuilder.AddRawSQLText(schListing.TableName)
            cmdBuilder.AddRawSQLText(" WHERE ")
            ' The plan GUID is bound through AddSQLExpression with DbType.Guid, rather than being
            ' formatted into the SQL text.
            cmdBuilder.AddSQLExpression(schListing.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False), "=", planGuid, DbType.Guid)
            'Order by Number plan GUID to ensure that both the start and end
            'point listings are retrieved in order
            'Data integrity should ensure that order by Number plan guid is not needed,
            'However, in the event that a rouge data condition produces  a duplicate
            'Listing, order by will guarantee that the Start is truly the start.
            cmdBuilder.AddRawSQLText(" ORDER BY ")
            cmdBuilder.AddRawSQLText(schListing.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False))
            cmdBuilder.AddCommaToSQLText()
            cmdBuilder.AddRawSQLText(schListing.Fn(Schema.NumberPlanListing.Fields.Directory_Number, False))
            ' The table is named after the listing schema's table name. The later column lookups
            ' in FillRangeTable go through the same schema's Fn names.
            Return daoHelp.FillDataTable(cmdBuilder.BuildDbCommand(True), schListing.TableName, True, False)
        End If
    End Function

    ''' <summary>
    ''' Every column gets a caption with underscores turned into spaces and an explicit visibility
    ''' setting. The two GUID columns are hidden, Switch_Name gets a switch dropdown with the Switch
    ''' schema's caption, and Number_Type gets the number type dropdown.
    ''' </summary>
    Private Sub DoListRange_SetColumnProperties(ByVal p_modelState As ModelState, ByVal dtRange As DataTable, ByVal schRange As Schema.NumberPlanRangeOverview)
        Dim hidden As Boolean
        For Each dcRange As DataColumn In dtRange.Columns
            dcRange.Caption = Replace(dcRange.ColumnName, "_", Space(1))
            hidden = False
            Select Case dcRange.ColumnName
                Case schRange.Fn(Schema.NumberPlanRangeOverview.Fields.GUID, False) _
                  , schRange.Fn(Schema.NumberPlanRangeOverview.Fields.NumberPlanGUID, False)
                    hidden = True

                Case schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Switch_Name, False)
                    ' The caption overrides the generic one set at the top of the loop, using the
                    ' Switch schema's field name.
                    dcRange.Caption = Replace(Schema.Switch.Fields.Switch_Name.ToString, "_", Space(1))

                    'speed performance improvement
                    Dim switchBusiness As New Maintenance
                    ' The switch list is loaded into the same model state first, and the dropdown
                    ' for this column is built from it afterwards, so the two calls keep this
                    ' order.
                    switchBusiness.DoSwitchList(p_modelState, m_UserPrivs, True, dcRange.ColumnName)
                    switchBusiness.BuildSwitchDropdownFromLoadedSwitchList(p_modelState, dcRange)

                Case schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Number_Type, False)
                    ' The dropdown builder is given the range table's own DataSet, so the dropdown
                    ' data ends up beside the range table.
                    Dim dropDowns As New DropDowns(dtRange.DataSet, dtRange, m_UserPrivs, p_modelState)
                    dropDowns.BuildDropDownForNumberPlanNumberType(dcRange)
            End Select

            ' Visibility is written for every column, so columns not hidden above are made visible
            ' explicitly.
            Common.Display.Properties.ColumnVisible(dcRange, True) = Not hidden
        Next dcRange
    End Sub

    Private Sub DoDeleteRange(ByVal p_modelState As ModelState)
        ' The helper's constructor reads and validates the range row, so a bad range throws before
        ' any listing is touched.
        Dim updateData As New UpdateRangeDataHelper(p_modelState)
        updateData.DeleteListingsInRange()
    End Sub

    Private Sub DoInsertRange(ByVal p_modelState As ModelState)
        Dim updateData As New UpdateRangeDataHelper(p_modelState)
        updateData.InsertNewListingsInRange()
    End Sub

    Private Sub DoUpdateRange(ByVal p_modelState As ModelState)
        Dim updateData As New UpdateRangeDataHelper(p_modelState)
        updateData.UpdateExistingListingsInRange()
    End Sub

#Region " SyncAllCiscos "

    ''' <summary>
    ''' GUID identifies the sync project and SwitchGUID must be present, or the method throws. Rows
    ''' are fetched from NumberPlanListingDataSync and handled one by one according to Record_State.
    ''' A row that succeeds is marked in sync, and a row that throws is marked as an error with the
    ''' exception text. One failing row does not stop the rest.
    ''' </summary>
    Public Sub Do_PerformSync(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New NullReferenceException("SwitchGUID is a required field")
        ' By default all out-of-sync records are processed. The optional model state key narrows
        ' or widens that set.
        Dim recordsToProcess As DTO.Table.SwitchSyncProject.RecordsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.AllOutOfSync
        ' Users can set which records get processed
        If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then
            recordsToProcess = CType(p_modelState.HashTable("SwitchDataSync.RecordsToSync"), DTO.Table.SwitchSyncProject.RecordsToSync)
        End If
        Dim switchSyncGUID As Guid = p_modelState.HashTable("GUID")
        ' Privileges are stored on the instance because DoNotInCAIRS, DoNotInSwitch and
        ' DoOutOfSync pass m_UserPrivs to ProcessRequest.
        m_UserPrivs = p_userPrivs
        Dim dtNumberList As DataTable = SwitchSync.GetRecordsToSync(switchSyncGUID, "NumberPlanListingDataSync", "GUID", recordsToProcess)
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

        'Read from setting value
        Dim AllowAutoUpdate As Boolean
        If p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") = False Then
            AllowAutoUpdate = False
        Else
            AllowAutoUpdate = CType(p_modelState.HashTable("SwitchDataSync.AutoUpdate"), Boolean)
        End If

        Dim recordsToSync As Integer = dtNumberList.Rows.Count - 1
        For counter As Integer = 0 To recordsToSync
            Try
                ' A Record_State other than these three values causes no change, but the row is
                ' still marked in sync below.
                If CType(dtNumberList.Rows(counter).Item("Record_State"), Integer) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS Then
                    DoNotInCAIRS(dtNumberList.Rows(counter))
                ElseIf CType(dtNumberList.Rows(counter).Item("Record_State"), Integer) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch Then
                    DoNotInSwitch(dtNumberList.Rows(counter))
                ElseIf CType(dtNumberList.Rows(counter).Item("Record_State"), Integer) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync Then
                    DoOutOfSync(dtNumberList.Rows(counter))
                End If
                SwitchSync.SetRecordToInSync(dtNumberList.Rows(counter).Item("GUID"), "NumberPlanListingDataSync")
            Catch ex As Exception
                Dim errorReason As String
                ' Any status already on the row is kept ahead of the exception text, joined by a
                ' semicolon, for example "Pending;EXCEPTION: message".
                If dtNumberList.Rows(counter).Item("Status") Is DBNull.Value Then
                    errorReason = "EXCEPTION: " & ex.Message
                Else
                    errorReason = dtNumberList.Rows(counter).Item("Status").ToString & ";EXCEPTION: " & ex.Message
                End If
                SwitchSync.SetRecordToError(dtNumberList.Rows(counter).Item("GUID"), "NumberPlanListingDataSync", errorReason)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' This builds a one-row listing table from the sync record and runs it as a single-row INSERT;
    ''' the table is not a range table, so ManageCustomActionKey takes the base insert path. Each
    ''' schema column is read from the record by name, with GUID read from the table name plus GUID.
    ''' A missing column throws, and Do_PerformSync records that as an error.
    ''' </summary>
    Private Sub DoNotInCAIRS(ByVal [record] As DataRow)
        Dim schListing As New Schema.NumberPlanListing
        Dim dataTable As DataTable = Utility.GetDataTableFromSchema(schListing, False, False)

        Dim newRow As DataRow = dataTable.NewRow
        For colCounter As Integer = 0 To dataTable.Columns.Count - 1
            Dim column As String = dataTable.Columns(colCounter).ColumnName
            ' The sync record carries the listing key under the table name followed by GUID, so
            ' the plain GUID column is mapped to that name.
            If column = "GUID" Then column = schListing.TableName & "GUID"
            newRow(colCounter) = [record].Item(column)
        Next
        dataTable.Rows.Add(newRow)

        Dim ds As New DataSet
        ds.Tables.Add(dataTable)
        Dim mypropInsertModelState As New Utilities.ModelState("NumberPlanListing.INSERT")
        mypropInsertModelState.HashTable.Add("DataSet", ds)

        ProcessRequest(mypropInsertModelState, m_UserPrivs)
    End Sub

    Private Sub DoNotInSwitch(ByVal [record] As DataRow)
        ' The listing to delete is identified by the NumberPlanListingGUID_CAIRS column of the
        ' sync record.
        Dim recGuid As Guid = [record].Item("NumberPlanListingGUID_CAIRS")
        ' A DELETE model state with only GUID and no DataSet takes the single-row delete path in
        ' ManageCustomActionKey.
        Dim dataModelState As New Utilities.ModelState("NumberPlanListing.DELETE")
        dataModelState.HashTable.Add("GUID", recGuid)
        ProcessRequest(dataModelState, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' The same model state is used twice: a SELECT loads the current listing into its DataSet, and
    ''' the first row is overwritten with the sync values. The action key then changes to UPDATE and
    ''' the state is processed again. The DataSet has no range table, so the update takes the
    ''' single-row path.
    ''' </summary>
    Private Sub DoOutOfSync(ByVal [record] As DataRow)
        'Load the GUI modelstate, and add all the fields from the CUCM to DB;
        'then change the actionkey to update and process

        'get the data dictionary, set the values, save the data.
        Dim schListing As New Schema.NumberPlanListing

        Dim directoryNumberGUID As Guid = [record].Item(schListing.TableName & "GUID")
        Dim numberPlanModelState As New Utilities.ModelState("NumberPlanListing.SELECT")
        numberPlanModelState.HashTable.Add("GUID", directoryNumberGUID)
        ProcessRequest(numberPlanModelState, m_UserPrivs)

        ' This expects the SELECT to leave a NumberPlanListing table with at least one row.
        ' Otherwise the row access throws, and Do_PerformSync flags the record.
        Dim dataTable As DataTable = CType(numberPlanModelState.HashTable("DataSet"), DataSet).Tables("NumberPlanListing")
        For colCounter As Integer = 0 To dataTable.Columns.Count - 1
            Dim column As String = dataTable.Columns(colCounter).ColumnName
            If column = "GUID" Then column = schListing.TableName & "GUID"
            dataTable.Rows(0).Item(colCounter) = [record].Item(column)
        Next
        numberPlanModelState.ActionKey = "NumberPlanListing.UPDATE"
        ProcessRequest(numberPlanModelState, m_UserPrivs)
    End Sub

#End Region

    ''' <summary>
    ''' The site's commercial plan is found, or an unassigned commercial plan is picked, and
    ''' Directory_Main is looked up in it. If no listing exists, one is inserted with type CUCM. In
    ''' both cases the listing GUID, existing or new, is returned under ReturnValue.
    ''' </summary>
    Private Sub Do_AddCommercialLine(ByVal p_modelState As ModelState)
        'Automatically add to the commerical number plan for this site
        Dim siteGuid As Guid = p_modelState.HashTable("Site_GUID")
        Dim commercialGuid As Guid = Me.GetCommericalNumberPlan(siteGuid)
        Dim schListing As New Common.Schema.NumberPlanListing

        Dim dtListings As DataTable = Utility.GetDataTableFromSchema(schListing, False, False)
        ' This lookup passes no switch, so only listings with a null SwitchGUID for this site can
        ' match.
        Dim dnmGuid As Guid = Me.GetCommercialNumberPlanListingGuid(commercialGuid, Convert.ToString(p_modelState.HashTable("Directory_Main")), siteGuid)
        If dnmGuid = Guid.Empty Then
            dnmGuid = Guid.NewGuid()
            Dim drListing As DataRow = dtListings.NewRow
            drListing("GUID") = dnmGuid
            drListing(Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString) = commercialGuid
            ' The number is trimmed before it is stored, matching the trimmed comparison in
            ' GetNumberPlanListGuid.
            drListing(Schema.NumberPlanListing.Fields.Directory_Number.ToString) = Convert.ToString(p_modelState.HashTable("Directory_Main")).Trim
            drListing(Schema.NumberPlanListing.Fields.Number_Type.ToString) = Schema.NumberPlanListing.NumberType.CUCM
            dtListings.Rows.Add(drListing)

            Dim ds As New DataSet
            ds.Tables.Add(dtListings)

            Dim modstate As New Utilities.ModelState("NumberPlanListing.INSERT")
            modstate.HashTable.Add("DataSet", ds)
            ' The insert goes straight to the base class with a fresh model state, skipping
            ' ManageCustomActionKey.
            MyBase.DoInsert(modstate)
        End If
        ' Hashtable.Add throws if ReturnValue is already present, so the caller must not set it
        ' beforehand.
        p_modelState.HashTable.Add("ReturnValue", dnmGuid)
    End Sub

    ''' <summary>
    ''' A plan already linked to the site is preferred. Otherwise any commercial plan with no site
    ''' association is taken, found through a left join that keeps plans with a null SiteGUID. If
    ''' neither exists, the method throws.
    ''' </summary>
    Private Function GetCommericalNumberPlan(ByVal siteGuid As Guid) As Guid
        'Commercial plans are per site, go find the site GUID
        Dim commercailPlan As Guid = Me.GetCommercialNumberPlanBySiteGuid(siteGuid)
        If commercailPlan = Guid.Empty Then
            Dim schNumberPlanMain As New Schema.NumberPlanMain()
            Dim schNumberPlanSiteAssociation As New Schema.NumberPlanSiteAssociation()
            Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)

            'Attempt to find a commercial number plan that has not been assigned to a site
            cmdBuilder.AddRawSQLText("SELECT DISTINCT " & schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & " FROM ")
            cmdBuilder.AddRawSQLText(schNumberPlanMain.TableName & " LEFT OUTER JOIN " & schNumberPlanSiteAssociation.TableName & " ON ")
            cmdBuilder.AddRawSQLText(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & "=" & schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.NumberPlanGUID, True) & " WHERE ")
            cmdBuilder.AddRawSQLText(schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.SiteGUID, True) & " IS NULL")
            cmdBuilder.AddRawSQLText(" AND " & schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Type, True) & "=")
            cmdBuilder.AddSQLParameter(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Type, False), Table.NumberPlanMain.DialPlanType.Commercial, DbType.Int32)
            Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Dim result As Object
            ' ExecuteScalar returns the first column of the first row. With several unassigned
            ' commercial plans, the query sets no order, so which one is picked is not fixed.
            result = daoHelp.DB.ExecuteScalar(cmd)
            If result Is Nothing OrElse result Is DBNull.Value Then
                Throw New InvalidOperationException("Could not locate a commercial number plan")
            Else
                commercailPlan = CType(result, Guid)
            End If
        End If
        Return commercailPlan
    End Function

    Private Function GetCommercialNumberPlanBySiteGuid(ByVal siteGuid As Guid) As Guid
        ' An empty site GUID skips the query and reports no plan, which sends the caller to the
        ' unassigned-plan search.
        If siteGuid = Guid.Empty Then
            Return Guid.Empty
        End If

        Dim schNumberPlanMain As New Schema.NumberPlanMain()
        Dim schNumberPlanSiteAssociation As New Schema.NumberPlanSiteAssociation()
        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)

        'Find the commercial number plan assigned to the site
        cmdBuilder.AddRawSQLText("SELECT DISTINCT " & schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & " FROM ")
        cmdBuilder.AddRawSQLText(schNumberPlanMain.TableName & " INNER JOIN " & schNumberPlanSiteAssociation.TableName & " ON ")
        cmdBuilder.AddRawSQLText(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & "=" & schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.NumberPlanGUID, True) & " WHERE ")
        cmdBuilder.AddRawSQLText(schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.SiteGUID, True) & "=")
        cmdBuilder.AddSQLParameter(schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.SiteGUID, False), siteGuid, DbType.Guid)
        cmdBuilder.AddRawSQLText(" AND " & schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Type, True) & "=")
        cmdBuilder.AddSQLParameter(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Type, False), Table.NumberPlanMain.DialPlanType.Commercial, DbType.Int32)

        Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
        Dim result As Object
        result = daoHelp.DB.ExecuteScalar(cmd)
        If result Is Nothing OrElse result Is DBNull.Value Then
            Return Guid.Empty
        Else
            Return CType(result, Guid)
        End If
    End Function

    ''' <summary>
    ''' The single plan GUID is wrapped in a one-row table with a GUID column so the multi-plan
    ''' lookup can be reused. The ByRef plan argument only updates this method's own parameter copy.
    ''' </summary>
    Private Function GetCommercialNumberPlanListingGuid(ByVal numberPlanGuid As Guid, ByVal number As String, ByVal siteGuid As Guid) As Guid
        Dim dtNumberPlans As New DataTable
        dtNumberPlans.Columns.Add("GUID")
        dtNumberPlans.Rows.Add(New Object() {numberPlanGuid})
        Return GetNumberPlanListGuid(dtNumberPlans, number, Guid.Empty, numberPlanGuid, siteGuid)
    End Function

    ''' <summary>
    ''' This takes a listing GUID directly and returns every view row with that GUID. It applies no
    ''' site, switch or number filter. The helper is disposed when the Using block ends.
    ''' </summary>
    Private Sub Do_GetNumberGuidBySiteAndSwitchIgnoreReserved(modstate As Utilities.ModelState)
        Dim schemDNBSAS As New Schema.View.DirectoryNumberBySwitchAndSite
        Using daoHelpDNBSAS As New DAOHelper(Nothing, Nothing, Nothing)
            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelpDNBSAS)

            With cmdBuilder
                .AddRawSQLText(String.Format("select distinct * from {0} where ", schemDNBSAS.ViewName))
                .AddSQLExpression(schemDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID, False), "=", modstate.HashTable("GUID"), DbType.Guid)
            End With
            Dim cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Dim ds As DataSet = daoHelpDNBSAS.DB.ExecuteDataSet(cmd)
            modstate.HashTable("DataSet") = ds
        End Using
    End Sub

    ''' <summary>
    ''' Site_GUID, Directory_Main and SubAction are required. SwitchGUID is optional, and when it is
    ''' absent or DBNull the switch stays Guid.Empty, so the lookups match listings with no switch.
    ''' GetNumberPlan throws if the site has no fitting plan. If the number is not found, the method
    ''' returns without setting DataSet. Otherwise DataSet holds the view rows for that listing.
    ''' </summary>
    Private Sub Do_GetNumberGuidBySiteAndSwitch(ByVal p_modelState As ModelState)
        If Not p_modelState.HashTable.Contains("Site_GUID") Then Throw New ArgumentNullException("SiteGUID is a required field")
        If Not p_modelState.HashTable.Contains("Directory_Main") Then Throw New ArgumentNullException("DirectoryMain is a required field")
        If Not p_modelState.HashTable.Contains("SubAction") Then Throw New ArgumentNullException("SubAction is a required field")

        'Required values
        Dim siteGuid As Guid = CType(p_modelState.HashTable("Site_GUID"), Guid)
        Dim switchGuid As Guid
        Dim subAction As String = CType(p_modelState.HashTable("SubAction"), String)
        Dim directoryNumber As String = CType(p_modelState.HashTable("Directory_Main"), String).Trim

        'Optional value
        Dim directoryNumberBySwitchGUID As Guid = Guid.Empty
        If Not (p_modelState.HashTable("SwitchGUID") Is Nothing OrElse p_modelState.HashTable("SwitchGUID") Is DBNull.Value) Then
            switchGuid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        End If

        Dim dtNumberPlans As DataTable = Me.GetNumberPlan(siteGuid, switchGuid)
        Dim nplListGuid As Guid = Me.GetNumberPlanListGuid(dtNumberPlans, directoryNumber, switchGuid, directoryNumberBySwitchGUID, siteGuid)
        ' Callers must therefore treat a missing DataSet entry as "number not found".
        If nplListGuid = Guid.Empty Then Exit Sub

        Dim ds As New DataSet

        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim viewNameDNBSAS As String
        ' A system setting chooses which view supplies the rows; it defaults to false, which
        ' selects the plain view.
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("VoIp_Switches_Share_Number_Plan_Listings", False) Then
            viewNameDNBSAS = "DirectoryNumberBySwitchAndSiteForVoIp"
        Else
            viewNameDNBSAS = "DirectoryNumberBySwitchAndSite"
        End If

        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)

        cmdBuilder.AddRawSQLText(String.Format("SELECT * FROM {0}", viewNameDNBSAS))
        If switchGuid <> Guid.Empty Then
            ' With a switch, both GUIDs are formatted into the SQL text. Without one, the listing
            ' GUID is bound as a parameter and the switch must be null.
            cmdBuilder.AddRawSQLText(String.Format(" WHERE {0}='{1}' and {2}='{3}'", "GUID", nplListGuid, "SwitchGUID", switchGuid))
        Else
            cmdBuilder.AddRawSQLText(" WHERE ")
            cmdBuilder.AddSQLExpression("GUID", "=", nplListGuid, DbType.Guid)
            cmdBuilder.AddRawSQLText(" and SwitchGUID IS NULL")
        End If

        Using cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            ' The command is bound to this object's Transaction and Connection, so the read runs
            ' inside whatever transaction the current request holds.
            cmd.Transaction = Transaction
            cmd.Connection = Connection
            daoHelp.FillDataset(ds, cmd)
            ' The table is renamed to DirectoryNumberBySwitchAndSite whichever view was used, so
            ' callers always find it under one name.
            ds.Tables(0).TableName = "DirectoryNumberBySwitchAndSite"
            p_modelState.HashTable("DataSet") = ds
        End Using
    End Sub

    ''' <summary>
    ''' The subquery joins each Cisco directory row to listings by directory number, then to the
    ''' plan, the plan's switch associations and the switch. Only rows whose switch has
    ''' CallManagerType 9 are kept, and their listing GUID is written into the Cisco directory row.
    ''' The orphan cleanup then runs after the update.
    ''' </summary>
    Public Shared Sub Do_UpdateCiscoRecordsWithCorrectNumberPlanListingGuid()
        ' the cisco directory record can't event be updated unless
        ' the cisco button is properly updated ;-)
        Dim schemaQuery As New CiscoQuerySchema()
        Dim sqlTextBuilder As System.Text.StringBuilder = New System.Text.StringBuilder(1024)

        sqlTextBuilder.Append(String.Format("update {0}
                        set {1} = sub.nplguid 
                        from(
	                        select {2}, {3} as nplGuid from {4}
                                Left outer join {5} on {6} = {7}
                                Left outer join {8} on {9} = {10}
                                Left outer join {11} on {12} = {13}
                                Left outer join {14} on {15} = {16} 
                            where {17} = {18}
	                        ) as sub
                        where {19} = sub.{20} ", schemaQuery.cd.TableName _
                                                            , schemaQuery.cd.Fn(Schema.CiscoDirectory.Fields.NumberPlanListingGUID, False) _
                                                            , schemaQuery.cd.Fn(Schema.CiscoDirectory.Fields.GUID, True) _
                                                            , schemaQuery.npl.Fn(Schema.NumberPlanListing.Fields.GUID, True) _
                                                            , schemaQuery.cd.TableName _
                                                            , schemaQuery.npl.TableName _
                                                            , schemaQuery.cd.Fn(Schema.CiscoDirectory.Fields.Directory_Number, True) _
                                                            , schemaQuery.npl.Fn(Schema.NumberPlanListing.Fields.Directory_Number, True) _
                                                            , schemaQuery.npm.TableName _
                                                            , schemaQuery.npl.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, True) _
                                                            , schemaQuery.npm.Fn(Schema.NumberPlanMain.Fields.GUID, True) _
                                                            , schemaQuery.nps.TableName _
                                                            , schemaQuery.npm.Fn(Schema.NumberPlanMain.Fields.GUID, True) _
                                                            , schemaQuery.nps.Fn(Schema.NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True) _
                                                            , schemaQuery.s.TableName _
                                                            , schemaQuery.nps.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID, True) _
                                                            , schemaQuery.s.Fn(Schema.Switch.Fields.GUID, True) _
                                                            , schemaQuery.s.Fn(Schema.Switch.Fields.CallManagerType, True) _
                                                            , CInt(9) _
                                                            , schemaQuery.cd.Fn(Schema.CiscoDirectory.Fields.GUID, True) _
                                                            , schemaQuery.cd.Fn(Schema.CiscoDirectory.Fields.GUID, False)))

        ' The statement runs as plain SQL text with no parameters; every name in it comes from the
        ' schema objects.
        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)
        cmdBuilder.AddRawSQLText(sqlTextBuilder.ToString())
        Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)

        daoHelp.DB.ExecuteNonQuery(cmd)
        ' at this point not sure if it is possible to clean them all up.
        DeleteOrphanCiscoDirectoryRecords()
    End Sub

    ''' <summary>
    ''' This deletes Cisco directory rows whose GUID is not referenced by any Cisco button row.
    ''' Under SQL NOT IN rules, a NULL CiscoDirectoryGUID in any button row makes the condition
    ''' unknown for every row, and then nothing is deleted.
    ''' </summary>
    Private Shared Sub DeleteOrphanCiscoDirectoryRecords()
        ' this method would generally be bad, but since the orphan
        ' cisco button records could cause performance issues once
        ' I add those records to be synced, I am going to go ahead
        ' and delete the orphan data.
        ' also, we are probably the only ones to have this data, 
        ' since we were storing it in production when no one else was...

        Dim schemaQuery As New CiscoQuerySchema()
        Dim sqlTextBuilder As System.Text.StringBuilder = New System.Text.StringBuilder(1024)

        sqlTextBuilder.Append(String.Format("Delete From {0}
                        where {1} not in (Select {2}
	                    From {3}) 
                        ", schemaQuery.cd.TableName _
                                                            , schemaQuery.cd.Fn(Schema.CiscoDirectory.Fields.GUID, True) _
                                                            , schemaQuery.cb.Fn(Schema.CiscoButton.Fields.CiscoDirectoryGUID, True) _
                                                            , schemaQuery.cb.TableName))

        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)
        cmdBuilder.AddRawSQLText(sqlTextBuilder.ToString())
        Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)

        daoHelp.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' This returns the distinct plan GUIDs linked to the site. A non-empty switch keeps only plans
    ''' associated with that switch. An empty switch keeps plans whose joined switch association is
    ''' null, which includes plans with no switch association row at all. An empty result throws, so
    ''' callers always receive at least one plan.
    ''' </summary>
    Private Function GetNumberPlan(ByVal siteGuid As Guid, ByVal switchGuid As Guid) As DataTable
        Dim schNumberPlanMain As New Schema.NumberPlanMain()
        Dim schNumberPlanSiteAssociation As New Schema.NumberPlanSiteAssociation()
        Dim schNumberPlanSwitchAssociation As New Schema.NumberPlanSwitchAssociation()
        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)
        cmdBuilder.AddRawSQLText("SELECT DISTINCT " & schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & " FROM ")
        cmdBuilder.AddRawSQLText(schNumberPlanMain.TableName & " INNER JOIN " & schNumberPlanSiteAssociation.TableName & " ON ")
        cmdBuilder.AddRawSQLText(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & "=" & schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.NumberPlanGUID, True) & " LEFT OUTER JOIN ")
        cmdBuilder.AddRawSQLText(schNumberPlanSwitchAssociation.TableName & " ON " & schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.GUID, True) & " = ")
        cmdBuilder.AddRawSQLText(schNumberPlanSwitchAssociation.Fn(Schema.NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True) & " WHERE ")
        cmdBuilder.AddRawSQLText(schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.SiteGUID, True) & " = ")
        cmdBuilder.AddSQLParameter(schNumberPlanSiteAssociation.Fn(Schema.NumberPlanSiteAssociation.Fields.SiteGUID, False), siteGuid, DbType.Guid)
        cmdBuilder.AddRawSQLText(" AND ")

        ' The switch condition sits in the WHERE clause on the left-joined table, so it filters
        ' the joined rows instead of only shaping the join.
        If switchGuid <> Guid.Empty Then
            cmdBuilder.AddSQLExpression(schNumberPlanSwitchAssociation.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID, True), "=", schNumberPlanSwitchAssociation.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID, False), switchGuid, DbType.Guid, True)
        Else
            cmdBuilder.AddSQLExpression(schNumberPlanSwitchAssociation.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID, True), " IS ", schNumberPlanSwitchAssociation.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID, False), DBNull.Value, DbType.Guid, True)
        End If

        Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
        Dim dt As New DataTable
        dt.Load(daoHelp.DB.ExecuteReader(cmd))
        If dt.Rows.Count = 0 Then
            Throw New InvalidOperationException("Could not locate a number plan for this site and switch")
        End If
        Return dt
    End Function

    ''' <summary>
    ''' The number is looked up in the DirectoryNumberBySwitchAndSite view, restricted to any of the
    ''' given plans, and the first matching listing GUID is returned. Its plan GUID is written back
    ''' through the ByRef parameter. Empty switch or site GUIDs become IS NULL conditions. When
    ''' nothing matches, the function returns Guid.Empty and leaves numberPlanGuid unchanged.
    ''' </summary>
    Private Function GetNumberPlanListGuid(ByVal numberPlans As DataTable, ByVal number As String, ByVal switchGuid As Guid, ByRef numberPlanGuid As Guid _
                                           , ByVal siteGuid As Guid) As Guid
        Dim NumberPlanListGuid As Guid
        Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)
        Dim stripNumber As String = number.Trim()
        ' With this version, there is no stored proc -
        ' The directory Number by Switch table no longer exists.  
        Dim viewDNBSAS As New Schema.View.DirectoryNumberBySwitchAndSite
        cmdBuilder.AddRawSQLText("SELECT DISTINCT GUID, " & viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID, False) & " FROM " & viewDNBSAS.ViewName & " WHERE (")
        Dim lastNumberPlanRow As Integer = numberPlans.Rows.Count - 1
        ' Each plan adds one equality, joined by OR and wrapped in parentheses. Two plans give
        ' (NumberPlanGUID = @p1 OR NumberPlanGUID = @p2).
        For rowCounter As Int32 = 0 To lastNumberPlanRow
            cmdBuilder.AddSQLExpression(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID, False), "=", New Guid(numberPlans.Rows(rowCounter).Item("GUID").ToString), DbType.Guid)
            If rowCounter <> lastNumberPlanRow Then cmdBuilder.AddRawSQLText(" OR ")
        Next
        cmdBuilder.AddRawSQLText(") AND ")
        ' The trimmed number is compared as a string, so leading zeros and length must match the
        ' stored value exactly.
        cmdBuilder.AddSQLExpression(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.Directory_Number, False), "=", stripNumber, DbType.String)
        cmdBuilder.AddRawSQLText(" AND ")
        If switchGuid <> Guid.Empty Then
            cmdBuilder.AddSQLExpression(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID, False), "=", switchGuid, DbType.Guid)
        Else
            cmdBuilder.AddRawSQLText(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID, False) & " IS NULL ")
        End If
        cmdBuilder.AddRawSQLText(" AND ")
        If siteGuid <> Guid.Empty Then
            cmdBuilder.AddSQLExpression(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID, False), "=", siteGuid, DbType.Guid)
        Else
            cmdBuilder.AddRawSQLText(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID, False) & " IS NULL ")
        End If

        Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
        Dim dt As New DataTable
        dt.Load(daoHelp.DB.ExecuteReader(cmd))
        If dt.Rows.Count = 0 Then
            Exit Function
        End If

        ' Only the first row is used. If several listings match across the plans, the query sets
        ' no order, so which one is chosen is not fixed.
        NumberPlanListGuid = CType(dt.Rows(0).Item("GUID"), Guid)
        numberPlanGuid = CType(dt.Rows(0).Item(viewDNBSAS.Fn(Schema.View.DirectoryNumberBySwitchAndSite.Fields.NumberPlanGUID, False)), Guid)
        Return NumberPlanListGuid
    End Function

#End Region

    Private Sub Do_InsertBegin(ByVal p_modelState As ModelState)
        ' The base prepares the insert DataSet first. The column change below relies on that
        ' DataSet containing a NumberPlanListing table with a NumberPlanGUID column.
        MyBase.DoInsertBegin(p_modelState)

        'Note: DoInsertBegin from DAOBase, will pass the model state as is, to load the numbers.aspx 
        'For insert, the Number plan guid comes through as a parameter, so this should prepopulate. To
        'Prevoid, it should be set in Column Visible.

        Common.Display.Properties.ColumnVisible(DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables("NumberPlanListing").Columns(Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString), True) = True

    End Sub

#Region " Other Business Logic "

    ''' <summary>
    ''' Returns the NumberPlanMain GUID which corresponds with the supplied
    ''' NumberPlanListing GUID parameter
    ''' </summary>
    ''' <param name="numberPlanListingGUID"></param>
    ''' <param name="connection"></param>
    ''' <param name="transaction"></param>
    ''' <returns></returns>
    Friend Function GetNumberPlanGUIDByNumberPlanListingGUID(ByVal numberPlanListingGUID As Guid _
                                                             , Optional connection As Data.Common.DbConnection = Nothing _
                                                             , Optional transaction As Data.Common.DbTransaction = Nothing) As Guid
        ' The optional connection and transaction go to the helper, so the lookup can join a
        ' caller's open transaction. With both Nothing, the helper is built just as the other
        ' methods build theirs.
        Dim daoHelp As New DAOHelper(Nothing, transaction, connection)

        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelp)

        Dim schemaNumberPlanListing As New Schema.NumberPlanListing()
        cmdBuilder.AddRawSQLText("SELECT " & schemaNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False) &
                                 " FROM " & schemaNumberPlanListing.TableName &
                                 " WHERE ")
        cmdBuilder.AddSQLExpression(schemaNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.GUID, False), "=", numberPlanListingGUID, DbType.Guid)
        Dim cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
        ' An Empty GUID from the conversion, whether from no row or no value, is reported as an
        ' exception instead of being returned.
        Dim numberPlanGuid As Guid = GuidHelper.ObjectToGuid(daoHelp.DB.ExecuteScalar(cmd))
        If numberPlanGuid = Guid.Empty Then
            Throw New IndexOutOfRangeException("Unable to locate the NumberPlanGUID for the selected number plan listing")
        End If

        Return numberPlanGuid
    End Function

#End Region

#Region " Support Classes "

    ''' <summary>
    ''' One instance serves one range request. The constructor reads the first row of the
    ''' NumberPlanRangeOverview table and validates it, then Delete, Insert or Update selects the
    ''' listings of that plan between the start and end numbers and writes the changes back through
    ''' UpdateDataTable.
    ''' </summary>
    Private Class UpdateRangeDataHelper
        Private m_schRange As Schema.NumberPlanRangeOverview
        ''' <summary>
        ''' Only the first range row is used; any further rows in the range table are ignored.
        ''' </summary>
        Private m_drRange As DataRow

        ' Need for Delete or Insert
        Private m_numberPlanGuid As Guid
        Private m_startListing As String
        Private m_endListing As String

        ' Need for Insert or Update
        Private m_numberTypeObj As Object
        Private m_numberType As Schema.NumberPlanListing.NumberType
        Private m_switchGuidObj As Object
        ''' <summary>
        ''' This has no value when the range row's switch is DBNull, holds Guid.Empty when the
        ''' switch is to be cleared, and otherwise holds the switch to assign.
        ''' </summary>
        Private m_switchGuid As Nullable(Of Guid)
        Private m_daoHelper As DAOHelper
        ''' <summary>
        ''' This is built on the first existence check and then reused, with only the number
        ''' parameter changed on later calls.
        ''' </summary>
        Private m_dataCmdBuilderNumberExists As System.Data.Common.DbCommand
        Private m_ClearSwitch As String = "Clear_Switch"

        Public Sub New(ByVal p_modelState As Utilities.ModelState)
            m_schRange = New Schema.NumberPlanRangeOverview
            Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            Dim dtRange As DataTable = ds.Tables(m_schRange.TableName)
            m_drRange = dtRange.Rows(0)
            ' The values must be loaded before validation, because validation reads StartListing,
            ' EndListing and the suffixes.
            Me.New_SetValuesFromRangeData()
            Me.ValidateRangeData(p_modelState)
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
        End Sub

        Private Sub New_SetValuesFromRangeData()
            m_startListing = Me.RangeFieldValue(Schema.NumberPlanRangeOverview.Fields.Start_Number).ToString
            m_endListing = Me.RangeFieldValue(Schema.NumberPlanRangeOverview.Fields.End_Number).ToString
            m_numberPlanGuid = Me.RangeFieldValue(Schema.NumberPlanRangeOverview.Fields.NumberPlanGUID)

            m_numberTypeObj = Me.RangeFieldValue(Schema.NumberPlanRangeOverview.Fields.Number_Type)
            If Not (m_numberTypeObj Is DBNull.Value) Then
                m_numberType = CType(m_numberTypeObj, Schema.NumberPlanListing.NumberType)
            Else
                m_numberType = Schema.NumberPlanListing.NumberType.EmptyValue
            End If

            ' The Switch_Name column holds a switch GUID, the same one DoListRange copies there
            ' from the listing's SwitchGUID.
            m_switchGuidObj = Me.RangeFieldValue(Schema.NumberPlanRangeOverview.Fields.Switch_Name)
            If m_switchGuidObj Is DBNull.Value Then
                m_switchGuid = New Nullable(Of Guid)
            Else
                m_switchGuid = CType(m_switchGuidObj, Guid)
            End If
        End Sub

        ''' <summary>
        ''' This selects the plan's listings whose Directory_Number lies between the start and end
        ''' strings. The bounds use DbType.String, so the range is by characters. Each caller passes
        ''' the same command to UpdateDataTable along with the table it filled.
        ''' </summary>
        Private Function BuildSelectCommandForListingsInRange() As System.Data.Common.DbCommand
            Dim viewNPL As String = "NumberPlanListing"

            Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            cmdBuilder.AddRawSQLText("SELECT * FROM ")
            cmdBuilder.AddRawSQLText(viewNPL)
            Dim searchGroup As New Search.Group(Search.SearchOperator.And)
            searchGroup.AddItemToSearch(New Search.Item(Schema.NumberPlanListing.Fields.Directory_Number.ToString, ">=", StartListing, DbType.String, "", Search.SimpleSqlFunctionType.None))
            searchGroup.AddItemToSearch(New Search.Item(Schema.NumberPlanListing.Fields.Directory_Number.ToString, "<=", EndListing, DbType.String, "", Search.SimpleSqlFunctionType.None))
            searchGroup.AddItemToSearch(New Search.Item(Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString, "=", m_numberPlanGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
            cmdBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
            Return cmdBuilder.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Numbers of four or more digits become the start number's prefix plus the suffix padded
        ''' to four digits. Shorter numbers are padded to their own length. Example: start 5551200
        ''' has prefix 555, so suffix 1205 gives 5551205. For a three-digit range, suffix 7 with
        ''' format 000 gives 007.
        ''' </summary>
        Public Function CreateDirectoryNumber(ByVal suffixNumber As Short, ByVal lengthOfNumber As Integer) As String
            If lengthOfNumber >= 4 Then
                Return ListingPrefix & Format(suffixNumber, "0000")
            Else
                Dim counter As Integer = 0
                Dim textSSX As String = ""
                While counter < lengthOfNumber
                    textSSX &= "0"
                    counter += 1
                End While
                Return Format(suffixNumber, textSSX)
            End If
        End Function

        ''' <summary>
        ''' Every listing in the range is marked deleted and the deletes are written in one
        ''' UpdateDataTable call. Zero affected rows becomes an error telling the user the range was
        ''' empty. A database error whose message contains the DELETE conflict text becomes a
        ''' message saying a listing is in use. Any other database error is passed on.
        ''' </summary>
        Public Sub DeleteListingsInRange()
            Dim selectCmd As System.Data.Common.DbCommand = Me.BuildSelectCommandForListingsInRange
            Dim dtListings As DataTable = m_daoHelper.FillDataTable(selectCmd, "NumberPlanListing", True, False)
            For Each dr As DataRow In dtListings.Rows
                dr.Delete()
            Next
            Try
                If Me.m_daoHelper.UpdateDataTable(dtListings, selectCmd) = 0 Then
                    Throw New UniqueException("No listings were deleted in the range selected.  This message could indicate that there are no listings in the range selected.")
                End If
            Catch dbExcept As Data.Common.DbException
                If dbExcept.Message.Contains("DELETE statement conflicted with the") Then
                    Throw New UniqueException("Failed to delete the listings in the selected range.  One or more of the listings to delete is currently in use.  Please review the assigned numbers in range to determine which listings are in use.", dbExcept)
                Else
                    Throw dbExcept
                End If
            End Try
        End Sub

        Public ReadOnly Property EndListing() As String
            Get
                Return m_endListing
            End Get
        End Property

        ''' <summary>
        ''' The listing schema is loaded without rows. The table gets one new row for each suffix
        ''' from start to end whose number does not yet exist in the plan, and all rows are inserted
        ''' in one UpdateDataTable call. Example: for 5551200 to 5551203 with 5551201 already
        ''' present, three rows are added. If none are added, an error is raised.
        ''' </summary>
        Public Sub InsertNewListingsInRange()
            Dim selectCmd As System.Data.Common.DbCommand = Me.BuildSelectCommandForListingsInRange
            Dim dtListings As DataTable = InsertNewListingsInRange_LoadRangeSchemaTable(selectCmd)
            Dim directoryNumber As String

            'We can use ListingSuffix and SuffixLength now because we only allow
            'ranges to be specified within a 10,000 number range.
            Dim startSuffix As Int16 = ListingSuffixStart()
            Dim endSuffix As Int16 = ListingSuffixEnd()
            Dim suffixLength As Integer = Me.SuffixLength()

            ' Validation limits the suffixes to the last four digits, at most 9999, which fits in
            ' a Short.
            For counter As Short = startSuffix To endSuffix
                directoryNumber = CreateDirectoryNumber(counter, suffixLength)
                ' Each candidate number costs one COUNT query against the plan.
                If NumberPlanListingExists(directoryNumber) = False Then
                    InsertNewListingsInRange_AddRow(dtListings, directoryNumber)
                End If
            Next
            'If there were no numbers to add in range return.
            If Me.m_daoHelper.UpdateDataTable(dtListings, selectCmd) = 0 Then
                Throw New UniqueException("There were no new listings to add in the range selected.  This message could indicate that all numbers in the range to add already exist in the database.")
            End If
        End Sub

        ''' <summary>
        ''' Columns are filled by position, so this depends on the listing table's column order from
        ''' FillSchema: GUID, plan, number, type, then switch.
        ''' </summary>
        Private Sub InsertNewListingsInRange_AddRow(ByVal dtListings As DataTable, ByVal directoryListing As String)
            Dim drListing As DataRow = dtListings.NewRow
            drListing(0) = Guid.NewGuid
            drListing(1) = m_numberPlanGuid
            drListing(2) = directoryListing
            drListing(3) = m_numberType
            ' When m_switchGuid has no value, the lifted comparison yields Nothing, which If
            ' treats as False. Both a missing switch and Guid.Empty therefore leave the switch
            ' column DBNull.
            If m_switchGuid <> Guid.Empty Then
                drListing(4) = m_switchGuid
            End If
            dtListings.Rows.Add(drListing)
        End Sub

        Private Function InsertNewListingsInRange_LoadRangeSchemaTable(ByVal dbCmdSelect As System.Data.Common.DbCommand) As DataTable
            Dim listingsTableName As String = "NumberPlanListing"
            Return m_daoHelper.FillSchema(dbCmdSelect, listingsTableName)
        End Function

        ''' <summary>
        ''' This is everything before the last four characters, and empty for numbers of four
        ''' characters or fewer. Example: 5551200 gives 555.
        ''' </summary>
        Public ReadOnly Property ListingPrefix() As String
            Get
                If StartListing.Length > 4 Then
                    Return Left(StartListing, StartListing.Length - 4)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' The last four characters are converted to a Short, or the whole number when it is four
        ''' characters or shorter. Example: 5551203 gives 1203. Text that is not numeric throws
        ''' InvalidCastException.
        ''' </summary>
        Public Function ListingSuffixEnd() As Short
            If m_endListing.Length > 4 Then
                Return CType(Right(m_endListing, 4), Short)
            Else
                Return CType(m_endListing, Short)
            End If
        End Function

        Public Function ListingSuffixStart() As Short
            If m_startListing.Length > 4 Then
                Return CType(Right(m_startListing, 4), Short)
            Else
                Return CType(m_startListing, Short)
            End If
        End Function

        ''' <summary>
        ''' This is always 4 for numbers longer than four characters, and otherwise the full length.
        ''' CreateDirectoryNumber uses it to pick the padding.
        ''' </summary>
        Public Function SuffixLength() As Integer
            If m_startListing.Length > 4 Then
                Return Right(m_startListing, 4).Length
            Else
                Return m_startListing.Length
            End If
        End Function

        ''' <summary>
        ''' The first call builds a parameterised COUNT for the number and the plan. Later calls
        ''' only replace the value of the first parameter, which is the directory number because it
        ''' was added first. The plan GUID stays fixed for the life of the helper.
        ''' </summary>
        Public Function NumberPlanListingExists(ByVal directoryNumber As String) As Boolean
            If m_dataCmdBuilderNumberExists Is Nothing Then
                Dim builder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                builder.AddRawSQLText("SELECT COUNT(")
                builder.AddRawSQLText(Common.Schema.NumberPlanListing.Fields.GUID.ToString)
                builder.AddRawSQLText(") FROM ")
                builder.AddRawSQLText("NumberPlanListing")
                builder.AddRawSQLText(" WHERE ")
                builder.AddSQLExpression(Common.Schema.NumberPlanListing.Fields.Directory_Number.ToString, "=", directoryNumber, DbType.String)
                builder.AddRawSQLText(" AND ")
                builder.AddSQLExpression(Common.Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString, "=", m_numberPlanGuid, DbType.Guid)
                m_dataCmdBuilderNumberExists = builder.BuildDbCommand(True)
            Else
                m_dataCmdBuilderNumberExists.Parameters(0).Value = directoryNumber
            End If
            Return CType(m_daoHelper.DB.ExecuteScalar(m_dataCmdBuilderNumberExists), Integer) > 0
        End Function

        Public ReadOnly Property StartListing() As String
            Get
                Return m_startListing
            End Get
        End Property

        ''' <summary>
        ''' Every listing in the range gets the range's number type and switch, and the changes are
        ''' written in one UpdateDataTable call. Zero affected rows becomes an error saying nothing
        ''' was changed.
        ''' </summary>
        Public Sub UpdateExistingListingsInRange()
            Dim selectCmd As System.Data.Common.DbCommand = Me.BuildSelectCommandForListingsInRange
            Dim dtListings As DataTable = m_daoHelper.FillDataTable(selectCmd, "NumberPlanListing", True, False)

            'Apply the range values to each listing found in the range.
            For Each drListing As DataRow In dtListings.Rows
                UpdateExistingListingsInRange_UpdateRow(drListing)
            Next
            If m_daoHelper.UpdateDataTable(dtListings, selectCmd) = 0 Then
                Throw New UniqueException("There were no listings that were modified in the range selected.  This message could indicate that the data in the range to modify already matches the desired changes.")
            End If
        End Sub

        ''' <summary>
        ''' A DBNull number type leaves each listing's type as it is. For the switch: no value
        ''' leaves the listing's switch untouched, because both comparisons come out not True.
        ''' Guid.Empty clears it to DBNull, and any other GUID replaces it.
        ''' </summary>
        Private Sub UpdateExistingListingsInRange_UpdateRow(ByVal drListing As DataRow)
            If Not (m_numberTypeObj Is DBNull.Value) Then
                drListing(Schema.NumberPlanListing.Fields.Number_Type.ToString) = m_numberType
            End If
            If m_switchGuid = Guid.Empty Then
                drListing(Schema.NumberPlanListing.Fields.SwitchGUID.ToString) = DBNull.Value
            ElseIf m_switchGuid.HasValue Then
                drListing(Schema.NumberPlanListing.Fields.SwitchGUID.ToString) = m_switchGuid
            End If
        End Sub

        ''' <summary>
        ''' The checks run in this order: neither number may be empty, both must have the same
        ''' length, and numbers longer than four characters must share everything before the last
        ''' four. The start suffix must not exceed the end suffix. Example: 5551200 to 5561200 fails
        ''' the prefix check with the too-broad message. A non-numeric suffix throws
        ''' InvalidCastException when it is converted for the last check.
        ''' </summary>
        Private Sub ValidateRangeData(ByVal p_modelState As Utilities.ModelState)
            ' Validation rules;
            ' 1. String lengths must equal each other.
            ' 2. String lengths must be > 1
            ' 3. String values must be able to convert to Int16
            ' 4. Start must be less than end.
            ' 5. if the left part of the directory numbers exceeds 4 chars
            '    The start and end must be 4 long

            If Me.StartListing.Length = 0 Then
                Throw New UniqueException("The " & m_schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Start_Number, True) & " must not be empty.")
            End If
            If Me.EndListing.Length = 0 Then
                Throw New UniqueException("The " & m_schRange.Fn(Schema.NumberPlanRangeOverview.Fields.End_Number, True) & " must not be empty.")
            End If
            If Me.StartListing.Length <> Me.EndListing.Length Then
                Throw New UniqueException("The " & m_schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Start_Number, True) & " must be the same length as the " & m_schRange.Fn(Schema.NumberPlanRangeOverview.Fields.End_Number, True))
            End If

            If Me.StartListing.Length > 4 Then
                Dim startPrefix As String = Left(Me.StartListing, Me.StartListing.Length - 4)
                ' The start length is used for the end's prefix as well, which is correct here
                ' because equal lengths were checked just above.
                Dim endPrefix As String = Left(Me.EndListing, Me.StartListing.Length - 4)
                If startPrefix <> endPrefix Then
                    Throw New UniqueException(Me.ValidateRangeData_TooManyToUpdateExceptionText(p_modelState))
                End If
            End If

            If Me.ListingSuffixStart > Me.ListingSuffixEnd Then
                Throw New UniqueException("The " & m_schRange.Fn(Schema.NumberPlanRangeOverview.Fields.Start_Number, True) & " must be less than or equal to the " & m_schRange.Fn(Schema.NumberPlanRangeOverview.Fields.End_Number, True))
            End If
        End Sub

        ''' <summary>
        ''' The verb and its ending are chosen by action key: INSERT gives add and added, DELETE
        ''' gives delete and deleted, and anything else gives update and updated.
        ''' </summary>
        Private Function ValidateRangeData_TooManyToUpdateExceptionText(ByVal p_modelstate As Utilities.ModelState) As String
            Dim updateDeleted As String
            Dim delta As String
            Select Case p_modelstate.ActionKey
                Case "NumberPlanListing.INSERT"
                    updateDeleted = "add"
                    delta = "ed"
                Case "NumberPlanListing.DELETE"
                    updateDeleted = "delete"
                    delta = "d"
                Case Else
                    updateDeleted = "update"
                    delta = "d"
            End Select
            Dim e As New Text.StringBuilder
            e.Append("The range to ")
            e.Append(updateDeleted)
            e.Append(" is too broad.  ")
            e.Append(".  Listings must be in the same 10,000 block to be ")
            e.Append(updateDeleted)
            e.Append(delta)
            e.Append(".  In other words, only the last 4 digits of the numbers may be different.")
            Return e.ToString
        End Function

        Private Function RangeFieldValue(ByVal whichField As Schema.NumberPlanRangeOverview.Fields) As Object
            ' The field is looked up by the enum member's name, which must match a column name in
            ' the range table.
            Return m_drRange(whichField.ToString)
        End Function
    End Class

    ''' <summary>
    ''' This bundles one schema instance per table used by the two Shared Cisco SQL builders, so the
    ''' format arguments stay short. cd is the Cisco directory schema, npl the listing schema, npm
    ''' the plan schema, nps the plan-to-switch association schema, s the switch schema and cb the
    ''' Cisco button schema.
    ''' </summary>
    Private Class CiscoQuerySchema
        Public cd As New Common.Schema.CiscoDirectory
        Public npl As New Common.Schema.NumberPlanListing
        Public npm As New Common.Schema.NumberPlanMain
        Public nps As New Common.Schema.NumberPlanSwitchAssociation
        Public s As New Common.Schema.Switch
        Public cb As New Common.Schema.CiscoButton
        Public Sub New()

        End Sub
    End Class

#End Region

End Class
