' Provides data access for the rows that link customer codes to billed assignments, as a DAOBase
' subclass driven by action keys in a ModelState hash table. Listing goes through DoList, which
' adds a search filter, or through two custom keys that resolve a billed assignment GUID and load
' its customer-code rows into the first table of the hash table's DataSet. The billing date
' columns are then marked as date-only. Insert, update and delete all pass the whole DataSet to a
' nested RecordUpdateManager, which reads row states, clips the end dates of stored rows that a
' new row would run into, checks modified rows for overlapping ranges per billed assignment, and
' only then writes. A failed check is logged, the offending record is placed in the hash table,
' and an exception stops the save before anything is written.
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Data
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DTOBasic
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports uxCH = Unique.CAIRS.Common.Helpers
Imports DAOCore = Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.DTO.Table.BilledAssignment
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc

Public Class CustomerCodeRelatedNumber
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CustomerCodeRelatedNumber

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Called from the base constructor call, so the shared action object is replaced each time an
    ''' instance is created. The helper supplies the parent GUID field, source schema and display
    ''' keys that the base class uses for its list and edit paths.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CustomerCodeRelatedNumber()
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Customer Code Related Number")
        Dim displayList As New Unique.CAIRS.Common.Display.Keys.CustomerCodeRelatedNumber.DisplayList()
        helper.ParentGuidFieldName = displayList.ParentGUIDFieldName
        helper.SourceSchema = New Schema.CustomerCodeBilledAssignmentAssoc()
        helper.Displays.InsertUpdate = "CustomerCodeRelatedNumber.InsertUpdate"
        helper.Displays.ListClass = displayList
        Return helper
    End Function

    ''' <summary>
    ''' Only the two listing keys are handled here. Every other key goes to the base class, which is
    ''' where the insert, update, delete and list overrides below are reached.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "CustomerCodeRelatedNumber.LIST.ByNumber" : DoListByNumber(p_modelState)
            Case "CustomerCodeRelatedNumber.LIST.ByBilledAssignmentGUID" : DoListByBilledAssignmentGUID(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Expects the hash table to hold the billed assignment under "GUID" and a search group under
    ''' "SearchController_SearchGroup". After the base list call prepares the DataSet with the
    ''' edit-by-number display, its first table is filled with the customer-code rows of that one
    ''' assignment, filtered by the stored group.
    ''' </summary>
    Private Sub DoListByBilledAssignmentGUID(ByVal p_modelState As Utilities.ModelState)
        Me.DoList(p_modelState, New Unique.CAIRS.Common.Display.Keys.CustomerCodeRelatedNumber.DisplayListEditByNumber(), True)

        Dim assnGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        Dim dtLoadInto As DataTable = ds.Tables(0)
        ' The load command takes a list of keys, so the single assignment GUID is wrapped in a
        ' one-element list.
        Dim lstGuids As New List(Of Guid)
        lstGuids.Add(assnGUID)
        ' DirectCast throws if the stored value is some other type; a missing entry reaches the
        ' command as Nothing.
        Dim sg As Unique.Utilities.Search.Group = DirectCast(p_modelState.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group)
        Using cmd As New uxCH.DAOCore.Billing.LoadCustomerCodesForAssignment(sg)
            cmd.LoadTableMultipleValues(lstGuids, dtLoadInto)
        End Using
        ' Runs after the load so the date-only format applies to the filled table and the loaded
        ' rows are committed as unchanged.
        SetDateFormatAfterLoad(p_modelState)
    End Sub

    Private Sub DoListByNumber(ByVal p_modelState As ModelState)
        ' This call is expected to fill "BilledAssignment_ListOfCallNumbers". Only the first entry
        ' of that dictionary is used below, and an empty dictionary makes First throw
        ' InvalidOperationException.
        BilledAssignmentAccount.DoListCallNumber_LoadOrCreateBilledAssignmentRecordGuids(p_modelState)

        'Get info for selected directory number
        Dim dtoData As CalledNumberDirectoryInfo = _
            CType(p_modelState.HashTable("BilledAssignment_ListOfCallNumbers"), Dictionary(Of String, CalledNumberDirectoryInfo)).First.Value
        ' An empty GUID means no billed assignment could be found or created for the number, so
        ' listing stops with the number in the message.
        If dtoData.BilledAssignmentGuid = Guid.Empty Then
            Throw New ApplicationException("The number record for listing, " & dtoData.DirectoryNumber & ", could not be loaded.")
        Else
            ' DoListByBilledAssignmentGUID reads the assignment from this key, so the number path
            ' ends up listing exactly as the GUID path does.
            p_modelState.HashTable("GUID") = dtoData.BilledAssignmentGuid
            DoListByBilledAssignmentGUID(p_modelState)
        End If
    End Sub

    ''' <summary>
    ''' Before the base list runs, a search group that excludes rows whose Item_Type is 9 is stored
    ''' in the hash table, replacing any group already under that key.
    ''' </summary>
    Protected Overloads Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim grp As Group = New Group(SearchOperator.And)
        grp.AddItemToSearch(New Item("Item_Type", "!=", CByte(9), DbType.Byte))
        p_modelState.HashTable("SearchController_SearchGroup") = grp
        MyBase.DoList(p_modelState)
        SetDateFormatAfterLoad(p_modelState)
    End Sub

    ''' <summary>
    ''' Marks the billing start and end columns of the first table as date-only for display.
    ''' AcceptChanges then sets every row to Unchanged, so rows just loaded are not seen as added or
    ''' modified by code that reads row states, such as UpdateArgs.
    ''' </summary>
    Private Sub SetDateFormatAfterLoad(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet = p_modelState.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(0)
        Display.Properties.ColumnDataFormat(dt.Columns(Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date.ToString)) = Binding.ADONet.Properties.DataFormat.DateOnly
        Display.Properties.ColumnDataFormat(dt.Columns(Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date.ToString)) = Binding.ADONet.Properties.DataFormat.DateOnly
        ds.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Insert, update and delete share one path because RecordUpdateManager reads every added,
    ''' modified and deleted row from the DataSet at once, whichever action key started the save.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        UpdateRelatedRecords(p_modelState)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        UpdateRelatedRecords(p_modelState)
    End Sub
    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        UpdateRelatedRecords(p_ModelState)
    End Sub

    Private Sub UpdateRelatedRecords(ByVal p_modelState As ModelState)
        Dim manager As RecordUpdateManager = New RecordUpdateManager()
        manager.UpdateRelatedRecords(p_modelState)
    End Sub

    ''' <summary>
    ''' Holds the save logic over the association DTO and schema types. The New constraints let it
    ''' create schema objects and let Transfer build DTOs from rows. A fresh manager is made for
    ''' each save, so nothing carries over between saves.
    ''' </summary>
    Private Class RecordUpdateManager(Of DTOType As {New, Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic}, SCHType As {New, Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName})

        ''' <summary>
        ''' Snapshot of one save: the DataSet's changed rows, converted to DTOs and keyed by GUID,
        ''' plus LstUpdate, which ManageInsertRecordAdjustments fills with the stored rows it
        ''' processed.
        ''' </summary>
        Private Class UpdateArgs

            Public Sub New(ByVal p_modelState As ModelState)
                Me.ModelState = p_modelState
                Me.DataSet = CType(Me.ModelState.HashTable("DataSet"), DataSet)

                'Get lists of deleted, inserted, or modified records
                Me.DictInserted = IndexCustomerCodeBilledAssignmentAssoc(Me.DataSet, DataRowState.Added, DataRowVersion.Current)
                ' A deleted DataRow only exposes its original values; reading the current version
                ' of a deleted row throws, so Original is used here.
                Me.DictDeleted = IndexCustomerCodeBilledAssignmentAssoc(Me.DataSet, DataRowState.Deleted, DataRowVersion.Original)
                Me.DictModified = IndexCustomerCodeBilledAssignmentAssoc(Me.DataSet, DataRowState.Modified, DataRowVersion.Current)

                'This list will contain all records that need to be updated
                Me.LstUpdate = New List(Of DTOType)
            End Sub

            Public DataSet As DataSet
            Public ModelState As ModelState

            Public DictInserted As Dictionary(Of Guid, DTOType)

            Public DictDeleted As Dictionary(Of Guid, DTOType)

            Public DictModified As Dictionary(Of Guid, DTOType)

            'Stores X records that are effected
            Public LstUpdate As List(Of DTOType)

            ''' <summary>
            ''' Converts the rows in the given state to DTOs and keys them by GUID. Dictionary.Add
            ''' throws ArgumentException if two rows in the same state share a GUID.
            ''' </summary>
            Private Function IndexCustomerCodeBilledAssignmentAssoc(ByVal ds As DataSet, ByVal rowState As DataRowState, ByVal version As DataRowVersion) As Dictionary(Of Guid, DTOType)
                Dim lst As List(Of DTOType) = Transfer.From.DataSet(Of DTOType)(ds, rowState, version)
                Dim dictGuid As New Dictionary(Of Guid, DTOType)
                For Each dto As DTOType In lst
                    dictGuid.Add(dto.GUID, dto)
                Next
                Return dictGuid
            End Function
        End Class

        ''' <summary>
        ''' Order matters. The insert adjustments may move entries out of DictModified and into
        ''' LstUpdate, the overlap check then sees the final modified values, and SaveChanges runs
        ''' last so nothing is written when a check throws.
        ''' </summary>
        Public Sub UpdateRelatedRecords(ByVal p_modelState As ModelState)
            Dim args As UpdateArgs = New UpdateArgs(p_modelState)
            ManageInsertRecordAdjustments(args)
            VerifyNoOverlapForModify(args)
            SaveChanges(args)
        End Sub

        ''' <summary>
        ''' Checks modified rows only. For each billed assignment touched by a modification, the
        ''' stored rows are loaded once and cached in dictAllResults, rows being deleted are
        ''' dropped, and the stored copy of each modified row is swapped for its edited version. The
        ''' resulting set is then sorted by start date.
        ''' </summary>
        Private Sub VerifyNoOverlapForModify(ByVal args As UpdateArgs)
            'Verify there is no overlap.
            Dim schema As SCHType = New SCHType()
            Dim lstNewValues As List(Of DTOType) = args.DictModified.Values.ToList()
            Dim lstLoaded As List(Of DTOType) = Nothing
            Dim dictAllResults As New Dictionary(Of Guid, List(Of DTOType))

            Using command As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOType)
                command.SearchGuidFieldName = schema.FnBilledAssignmentGUID(False)
                For Each newValue As DTOType In lstNewValues
                    ' When the assignment was already seen, TryGetValue leaves lstLoaded pointing
                    ' at the cached list, so swaps made for earlier rows carry over.
                    If dictAllResults.TryGetValue(newValue.BilledAssignmentGUID, lstLoaded) = False Then
                        lstLoaded = command.LoadAll(newValue.BilledAssignmentGUID)

                        'Remove deleted records off the list.
                        If args.DictDeleted.Any() Then
                            ' Removal happens in a second pass because removing from lstLoaded
                            ' while enumerating it would throw.
                            Dim lstToDelete As New List(Of DTOType)
                            For Each loadedDTO As DTOType In lstLoaded
                                If args.DictDeleted.ContainsKey(loadedDTO.GUID) Then
                                    lstToDelete.Add(loadedDTO)
                                End If
                            Next
                            For Each loadedDTO As DTOType In lstToDelete
                                lstLoaded.Remove(loadedDTO)
                            Next
                        End If
                        dictAllResults.Add(newValue.BilledAssignmentGUID, lstLoaded)
                    End If

                    'Remove any existing record having same primary ID and add the new value.
                    'Again, this prevents it from hitting the unique index on the table.
                    Dim existingDTO As DTOType = Nothing
                    For Each dto As DTOType In lstLoaded
                        If dto.GUID = newValue.GUID Then
                            existingDTO = dto
                            Exit For
                        End If
                    Next
                    If existingDTO IsNot Nothing Then
                        lstLoaded.Remove(existingDTO)
                    End If
                    ' Example: if stored rows A and B belong to one assignment and B is edited,
                    ' the list becomes A plus the edited B, so the check compares the new dates
                    ' rather than the stored ones.
                    lstLoaded.Add(newValue)
                Next
            End Using

            For Each kvp As KeyValuePair(Of Guid, List(Of DTOType)) In dictAllResults
                Dim lstDTO As List(Of DTOType) = kvp.Value
                Dim rangeManager As New CoreBase.DateRange.RangeManager(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
                Dim lastDTO As DTOType = Nothing
                ' Each row is compared only with the row just before it in start-date order. The
                ' first overlap found ends the save through ThrowRecordDataException.
                For Each dto As DTOType In lstDTO.OrderBy(Function(x) DirectCast(x, CoreBase.DateRange.IDateRange).StartDate)
                    If lastDTO IsNot Nothing AndAlso rangeManager.RangeOverlaps(dto, lastDTO) Then
                        ' The parent is loaded only to name the configured item in the message.
                        Dim billAssn As Unique.DTO.Table.BilledAssignment.DTOBasic = ResolveBilledAssignment(dto.BilledAssignmentGUID)
                        Dim strException As String = String.Concat(
                           $"Unable to update related records for configured item, {billAssn.ItemNumberorName}.  ",
                           $"The date range, {BuildRangeString(dto)} overlaps with the date range, {BuildRangeString(lastDTO)}.  ",
                           "Turn on ""Show Historical Data"" if you cannot see the overlapping record.")

                        ThrowRecordDataException(args.ModelState, strException, dto)
                    End If
                    lastDTO = dto
                Next
            Next
        End Sub

        ''' <summary>
        ''' Writes in three batches: updates (adjusted stored rows first, then edited rows), then
        ''' inserts, then deletes. Each batch opens its own command only when it has something to
        ''' send. Because updates run first, a stored row's end date has already been moved back
        ''' before a new row starting after it is inserted.
        ''' </summary>
        Private Sub SaveChanges(ByVal args As UpdateArgs)
            If args.LstUpdate.Any OrElse args.DictModified.Any() Then
                Using cmd As New Root.DAOCore.DAODataCommand.StandardUpdate(Of DTOType)
                    For Each dtoData As DTOType In args.LstUpdate
                        cmd.Update(dtoData)
                    Next
                    For Each kvp As KeyValuePair(Of Guid, DTOType) In args.DictModified
                        cmd.Update(kvp.Value)
                    Next
                End Using
            End If

            If args.DictInserted.Any Then
                Using cmd As New Root.DAOCore.DAODataCommand.StandardInsert(Of DTOType)
                    For Each kvp As KeyValuePair(Of Guid, DTOType) In args.DictInserted
                        cmd.Insert(kvp.Value)
                    Next
                End Using
            End If

            If args.DictDeleted.Any Then
                Using cmd As New Root.DAOCore.DAODataCommand.StandardDeleteSingle(Of DTOType)
                    For Each kvp As KeyValuePair(Of Guid, DTOType) In args.DictDeleted
                        cmd.Delete(DirectCast(kvp.Value, Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic).GUID)
                    Next
                End Using
            End If
        End Sub

        ''' <summary>
        ''' When a parent record is inserted, we will need to update X records.  Select any X records
        ''' that are effected.  This may happen due to the start date of the parent record.
        ''' </summary>
        Private Sub ManageInsertRecordAdjustments(ByVal args As UpdateArgs)
            If args.DictInserted.Any = False Then Return

            Dim schema As SCHType = New SCHType()
            Dim sdInfo As Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            sdInfo.OrderByDefaultList.Add(New Root.DAOCore.DAODataCommand.SortItem(schema.FnBillingStartDate(False), Root.DAOCore.DAODataCommand.SortItem.SortDirection.Ascending))
            sdInfo.OrderByDefaultList.Add(New Root.DAOCore.DAODataCommand.SortItem(schema.FnBillingEndDate(False), Root.DAOCore.DAODataCommand.SortItem.SortDirection.Ascending))
            ' guidTest starts as Guid.Empty and lstRelated as Nothing, so the first inserted row
            ' always triggers a load. Later rows reload only when their billed assignment differs
            ' from the previous row's, in the dictionary's enumeration order.
            Dim guidTest As Guid
            Dim lstRelated As List(Of DTOType) = Nothing

            'View existing X records
            Using cmd As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTOType)
                cmd.SearchGuidFieldName = schema.FnBilledAssignmentGUID(False)
                For Each kvp As KeyValuePair(Of Guid, DTOType) In args.DictInserted
                    Dim dtoInsert As DTOType = kvp.Value

                    'Scenario #2 - Refresh list of existing X records if any parent insertions had a different parent GUID.
                    '   Then, loop over the records to verify the dates dont overlap the new inserted data.  Filter out
                    '  duplicate records if a newer version is present.  For S records, we'll need to update the end date to
                    '   match the new start date.
                    If guidTest <> dtoInsert.BilledAssignmentGUID OrElse lstRelated Is Nothing Then
                        lstRelated = cmd.LoadAll(dtoInsert.BilledAssignmentGUID)
                        guidTest = dtoInsert.BilledAssignmentGUID
                    End If

                    If lstRelated.Any Then
                        For Each rdb As DTOType In lstRelated
                            ' Rows being deleted in the same save are left alone.
                            If args.DictDeleted.ContainsKey(rdb.GUID) Then Continue For
                            ' A stored row that is also edited in this save is replaced by its
                            ' edited version and taken out of DictModified, so it is written once
                            ' through LstUpdate rather than twice. When RemoveRelatedRow finds no
                            ' row that is not deleted, the save stops with an exception.
                            If args.DictModified.ContainsKey(rdb.GUID) Then
                                Dim flgHasValue As Boolean = RemoveRelatedRow(args.DataSet, rdb)
                                If flgHasValue = False Then
                                    Dim backupAssn As Unique.DTO.Table.BilledAssignment.DTOBasic = ResolveBilledAssignment(rdb.BilledAssignmentGUID)
                                    Dim strException As String = String.Concat(
                                        $"The related row for configured item, {backupAssn.ItemNumberorName} could not be found.  ",
                                        "If you are not sure how to resolve this issue, please contact your system administrator.")
                                    ThrowRecordDataException(args.ModelState, strException, dtoInsert)
                                Else
                                    rdb = args.DictModified(rdb.GUID)
                                    args.DictModified.Remove(rdb.GUID)
                                End If
                            End If

                            'When inserting a new record with no start date, start it 1 second after the
                            ' existing record's end date, or at the start of the current day if there is none.
                            If dtoInsert.BillingStartDate Is Nothing Then
                                If rdb.BillingEndDate IsNot Nothing Then
                                    dtoInsert.BillingStartDate = rdb.BillingEndDate.Value.AddSeconds(1)
                                Else
                                    dtoInsert.BillingStartDate = DateTime.Now.Date
                                End If
                            End If

                            'The new parent record may cause the X record's date range to change.
                            If rdb.BillingEndDate IsNot Nothing Then
                                If dtoInsert.BillingStartDate.Value <= rdb.BillingEndDate.Value Then
                                    rdb.BillingEndDate = dtoInsert.BillingStartDate.Value.AddSeconds(-1)
                                End If
                            Else
                                rdb.BillingEndDate = dtoInsert.BillingStartDate.Value.AddSeconds(-1)
                            End If

                            'Verify there is no overlap.
                            If rdb.BillingStartDate IsNot Nothing Then
                                If rdb.BillingStartDate.Value >= rdb.BillingEndDate.Value Then
                                    Dim billAssn As Unique.DTO.Table.BilledAssignment.DTOBasic = ResolveBilledAssignment(dtoInsert.BilledAssignmentGUID)
                                    Dim strException As String = String.Concat(
                                       $"Unable to add related records for configured item, {billAssn.ItemNumberorName}.  ",
                                       "This may be due to an overlapping date range that requires manual correction or a start date on or after today's date.  ",
                                       "Turn on ""Show Historical Data"" if you cannot see the overlapping record.")

                                    ThrowRecordDataException(args.ModelState, strException, dtoInsert)
                                End If
                            End If
                            ' Every stored row processed here is queued for update, whether or not
                            ' its end date changed.
                            args.LstUpdate.Add(rdb)
                        Next
                    End If
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Example output: the start as a short date, " to ", then the end as a short date, with
        ''' "(no start date)" or "(no end date)" in place of a missing value. The "d" format follows
        ''' the current culture.
        ''' </summary>
        Private Function BuildRangeString(ByVal dtoData As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic) As String
            Return BuildRangeString(dtoData.BillingStartDate, dtoData.BillingEndDate)
        End Function

        Private Function BuildRangeString(ByVal startDate As Date?, ByVal endDate As Date?) As String
            Dim strMessage As String = String.Empty
            If startDate IsNot Nothing Then
                strMessage &= startDate.Value.ToString("d")
            Else
                strMessage &= "(no start date)"
            End If
            strMessage &= " to "
            If endDate IsNot Nothing Then
                strMessage &= endDate.Value.ToString("d")
            Else
                strMessage &= "(no end date)"
            End If
            Return strMessage
        End Function

        ''' <summary>
        ''' Logs the message to the service log under the current action key, stores the offending
        ''' DTO in the hash table under "DTORecordDataException", and throws, so none of the
        ''' caller's remaining steps run.
        ''' </summary>
        Private Sub ThrowRecordDataException(ByVal p_modelState As ModelState, ByVal logMessage As String, ByVal dtoRelated As DTOType)
            'Log message and throw exception.
            Framework.Logging.StandardActions.LogServiceMessage(logMessage, p_modelState.ActionKey, EventLogEntryType.Error, "cairs.net", 0, Nothing, Nothing)
            p_modelState.HashTable("DTORecordDataException") = dtoRelated
            Throw New UniqueException(logMessage)
        End Sub

        ''' <summary>
        ''' Loads the parent billed assignment only for message text. When it cannot be found, a
        ''' blank DTO named "(Unknown)" is returned, so building the message never meets Nothing.
        ''' </summary>
        Private Function ResolveBilledAssignment(ByVal billedAssnGuid As Guid) As Unique.DTO.Table.BilledAssignment.DTOBasic
            Dim daoManager As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim billedAssn As Unique.DTO.Table.BilledAssignment.DTOBasic = DirectCast(daoManager, Root.DAOCore.IExecutionProvider).ExecutionManager.TryLoadByGUID(Of Unique.DTO.Table.BilledAssignment.DTOBasic)(billedAssnGuid)
            If billedAssn Is Nothing Then
                billedAssn = New Unique.DTO.Table.BilledAssignment.DTOBasic()
                billedAssn.ItemNumberorName = "(Unknown)"
            End If
            Return billedAssn
        End Function

        ''' <summary>
        ''' This is called after all dataset validations are thrown.  This is essentially an atomic
        ''' coding correction role back.
        ''' </summary>
        Private Function RemoveRelatedRow(ByVal ds As DataSet, ByVal dtoRelated As DTOType) As Boolean
            'Remove the related row that did not get updated properly so we don't get a database concurancy error.
            Dim row As DataRow = Nothing
            ' Returns False only when the first table is empty or all its rows are deleted.
            ' Otherwise one row is removed from the collection outright, rather than being marked
            ' deleted.
            Dim dt As DataTable = ds.Tables(0)
            For Each r As DataRow In dt.Rows
                If r.RowState <> DataRowState.Deleted Then
                    row = r
                    Exit For
                End If
            Next
            If row Is Nothing Then
                Return False
            Else
                dt.Rows.Remove(row)
                Return True
            End If
        End Function

    End Class

    ''' <summary>
    ''' Closes the generic manager over the association DTO and schema types so UpdateRelatedRecords
    ''' can create it with a plain New.
    ''' </summary>
    Private Class RecordUpdateManager
        Inherits RecordUpdateManager(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic, Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName)
    End Class

End Class
