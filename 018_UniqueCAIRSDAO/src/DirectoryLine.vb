' Data access for DirectoryLine records, the rows that put a directory number (a
' NumberPlanListing) on a set button, built on DAOBase. Custom action keys from the model state
' are routed to handlers. The insert, update and delete overrides keep related data in step:
' assignment records, the primary/secondary appearance links held in
' PrimaryDirectoryLineListingGUID, and the Date_Last_Deleted stamp on number plan listings.
' DoInsert, DoUpdate and DoDelete copy "DBTransaction" and "DBConnection" from the model state
' into the Transaction and Connection members before anything else runs, and the helpers they call
' reuse that pair. Inputs and results travel through p_modelState.HashTable under keys such as
' "DataSet", "GUID", "ReturnValue" and "ReturnMessage".
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.CommonFunctions
Imports Unique.CAIRS.Common.Configuration.AppConfig
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports System.Text.RegularExpressions
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Utils.DB

''' <summary>
''' A row whose PrimaryDirectoryLineListingGUID is null is a primary appearance. A row that holds
''' another row's GUID there is a secondary appearance of the same number, and that other row is its
''' primary.
''' </summary>
Public Class DirectoryLine
    Inherits DAOBase

#Region "Constructors"

    ''' <summary>
    ''' The privilege set is not filled in here, so m_UserPrivs keeps whatever DAOBase gives it by
    ''' default.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' m_UserPrivs is later passed to the display builders and to DropDowns, which filter the
    ''' schema and data by these privileges.
    ''' </summary>
    Public Sub New(ByVal privileges As Common.Privileges)
        MyBase.New(Settings)
        m_UserPrivs = privileges
    End Sub

    ''' <summary>
    ''' Shared because the result is passed to MyBase.New, and that call must come before any
    ''' instance member can be used.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim rtnVal As New DAOBase.DAOBaseHelper(New Common.Actions.DirectoryLine, "DirectoryLine")
        rtnVal.SourceSchema = New Common.Schema.DirectoryLine
        rtnVal.Displays.InsertUpdate = "DirectoryLine.InsertUpdate"
        rtnVal.Displays.List = "DirectoryLine.List"
        ' Selects through this DAO are flagged to skip the base class's record-lock step.
        rtnVal.SkipRecordLockOnSelect = True

        Return rtnVal
    End Function

#End Region

    ''' <summary>
    ''' Each key is matched by exact string. Any key not listed here is passed to DAOBase unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "DirectoryLine.SELECT.ByButton"
                Do_SelectByButton(p_modelState)
            Case "DirectoryLine.INSERT.BEGIN.InsertBeginImport"
                Do_InsertBeginImport(p_modelState)
            Case "DirectoryLine.UPDATE.SetAsPrimary"
                Do_SetAsPrimary(p_modelState)
            Case "DirectoryLine.SELECT.IsLastAppearance"
                Do_IsLastAppearance(p_modelState)
            Case "DirectoryLine.UPDATE.FixMislinkedSiteSwitchAndNumbers"
                Do_FixMislinkedSiteSwitchAndNumbers(p_modelState)
            Case "DirectoryLine.UPDATE.IsPrimaryAppearance"
                Do_IsPrimaryAppearance(p_modelState)
            Case "DirectoryLine.UPDATE.FixAllNumbersLowestButtonToPrimary"
                Do_FixAllNumbersLowestButtonToPrimary(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The display name is switched to the import variant, then the base DoInsertBegin is called
    ''' directly, which bypasses this class's override below. The change to m_settings is never
    ''' undone, so later calls on the same instance also use the import display.
    ''' </summary>
    Private Sub Do_InsertBeginImport(p_modelState As ModelState)
        m_settings.Displays.InsertUpdate = "DirectoryLine.InsertUpdate.Import"
        MyBase.DoInsertBegin(p_modelState)
    End Sub

    ''' <summary>
    ''' This override does not call the base. It merges privilege-filtered tables into the client's
    ''' DataSet and then adds the appearance-type column.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
        'get the DS in the modelstate which was sent from the client...
        Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)

        'get a fresh copy of the DS based on privs
        Dim bldr As New DisplayBuilderHelper
        ' The fourth argument is Nothing, so the schema comes back shaped only by
        ' "DirectoryLine.InsertUpdate" and the user's privileges.
        Dim dsPrivs As DataSet = bldr.BuildDisplaySchemaByUserPrivileges(p_modelState, "DirectoryLine.InsertUpdate", m_UserPrivs, Nothing)

        'now take the DS based only on privileges and merge it into 
        'the DS that we got from the client.  This sets the data to
        'what is needed for what the dropdowns afterwards...
        For Each dt As DataTable In dsPrivs.Tables
            ' Each table is copied because a DataTable can belong to only one DataSet. Tables.Add
            ' throws if dsMain already holds a table with the same name, so the client DataSet
            ' must not contain these tables yet.
            dsMain.Tables.Add(dt.Copy)
        Next

        'now configure the fields input...
        AddMDNLinksToDirectoryLine(dsMain, dsMain.Tables("DirectoryLine"))
    End Sub

    ''' <summary>
    ''' Transaction and Connection are set before the base insert so that GetNumberFromGuid, which
    ''' runs during assignment handling, reads inside the caller's open transaction.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")

        MyBase.DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' Every DirectoryLine row gets an assignment record. For each row, the directory number is
    ''' looked up and stored under "PrimaryBilledName" first, because
    ''' BilledAssignment_GetPrimaryNameFieldValue reads it from there while DoAddAssignmentRecord
    ''' runs.
    ''' </summary>
    Protected Overrides Sub DoInsert_ManageAssignmentGUID(ByVal p_modelState As ModelState, dsDataToAdd As DataSet)
        For Each dirLineRow As DataRow In dsDataToAdd.Tables("DirectoryLine").Rows
            ' The cast fails on a DBNull GUID, so every row must already carry its key.
            Dim dirLineGUID As Guid = dirLineRow(Common.Schema.DirectoryLine.Fields.GUID.ToString)

            ' NumberPlanListingGUID must be non-null too: it is converted to a Guid argument
            ' before the lookup. The hashtable entry is overwritten on each pass, so it always
            ' holds the current row's number.
            p_modelState.HashTable.Item("PrimaryBilledName") = GetNumberFromGuid(dirLineRow(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString))

            ' A False result ends the loop with an exception. Rows after the failing one get no
            ' assignment record.
            If Not DoAddAssignmentRecord(dirLineGUID, p_modelState) Then
                Throw New Exception($"Error adding new Assignment Record")
            End If
        Next
    End Sub

    Private Function GetNumberFromGuid(numPlanGuid As Guid) As String
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

        cmdBuilder.AddRawSQLText("SELECT " & Common.Schema.NumberPlanListing.Fields.Directory_Number.ToString & " FROM ")
        cmdBuilder.AddRawSQLText("NumberPlanListing WHERE ")
        ' The GUID goes in as a typed parameter, not as concatenated text.
        cmdBuilder.AddSQLExpression(Common.Schema.NumberPlanListing.Fields.GUID.ToString, "=", numPlanGuid, DbType.Guid)

        Dim cmd = cmdBuilder.BuildDbCommand(True)
        cmd.Transaction = Transaction
        cmd.Connection = Connection
        Dim dirNumber As String

        ' ExecuteScalar returns Nothing when no listing matches, and ToString then throws. An
        ' unknown listing GUID surfaces as an exception.
        dirNumber = cmd.ExecuteScalar.ToString

        Return dirNumber
    End Function

    ''' <summary>
    ''' Reads both values from the model state instead of the DataSet. "PrimaryBilledName" is filled
    ''' per row by DoInsert_ManageAssignmentGUID.
    ''' </summary>
    Protected Overrides Function BilledAssignment_GetPrimaryNameFieldValue(dsMain As DataSet, ByVal p_modelState As ModelState) As BilledAssignmentParentNameAndGuid
        Dim rtnGuid As New BilledAssignmentParentNameAndGuid

        ' A missing "PrimaryBilledName" key gives Nothing here, and ToString throws.
        rtnGuid.PrimaryName = p_modelState.HashTable.Item("PrimaryBilledName").ToString
        ' A missing key yields Nothing, which VB's CType turns into the default Guid rather than
        ' an exception.
        rtnGuid.ParentBilledAssignmentGuid = CType(p_modelState.HashTable.Item("BilledAssignment_ParentGUID"), Guid)

        Return rtnGuid
    End Function

    ''' <summary>
    ''' Given a DS with a the set button table data, find all the records
    ''' with a set button guid that matches and put these in the DS table.
    ''' Can support multiple set buttons by adding multiple records.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub Do_SelectByButton(ByVal p_modelState As ModelState)
        ' The client DataSet must contain a "SetButton" table. The loaded DirectoryLine data lands
        ' in this same DataSet.
        Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)

        ' OR-group: a line matches when its SetButtonGUID equals any one of the supplied buttons.
        ' For example, two SetButton rows give "SetButtonGUID = b1 OR SetButtonGUID = b2".
        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
        For Each dr As DataRow In dsMain.Tables("SetButton").Rows
            searchGroup.AddItemToSearch(New Utilities.Search.Item(Common.Schema.DirectoryLine.Fields.SetButtonGUID.ToString, "=", dr(Common.Schema.SetButton.Fields.GUID.ToString), DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        Next

        Dim db As New DisplayBuilderHelper
        ' dsMain is passed as the target DataSet. The rows are sorted by
        ' PrimaryDirectoryLineListingGUID descending, so lines sharing a primary are grouped
        ' together.
        Dim tmpDS As DataSet = db.BuildDisplayDataByUserPrivileges("DirectoryLine.InsertUpdate", m_UserPrivs, searchGroup _
                                                                   , "ORDER BY " & Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString & " DESC", Nothing, dsMain, p_modelState, Nothing, Nothing)

        ' Runs after the load so that every fetched DirectoryLine row gets its appearance label.
        AddMDNLinksToDirectoryLine(dsMain, dsMain.Tables("DirectoryLine"))
    End Sub

    ''' <summary>
    ''' Order matters here. Pending adds and deletes are captured first. Assignments for deleted
    ''' rows are removed. Number changes on multi-appearance switch types are collected. The base
    ''' save runs. The new numbers are pushed to sibling appearances. Orphaned listings are stamped.
    ''' Added rows get assignment records last. Every step uses the transaction taken from the model
    ''' state.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        Dim dirLineSchema As New Common.Schema.DirectoryLine
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")

        ' GetChanges returns Nothing when no row is in the requested state, which is why both
        ' results are checked before use.
        Dim dsMainChangedRecs As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet).GetChanges(DataRowState.Added)
        Dim dsDeletedChangedRecs As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet).GetChanges(DataRowState.Deleted)

        If dsDeletedChangedRecs IsNot Nothing Then
            DoUpdate_DeleteAssignments(p_modelState, dsDeletedChangedRecs, Connection)
        End If
        ' Called even when there are no deletions. The helper returns an empty list when
        ' IsDatasetWithRows fails.
        Dim lstDeletedListings As List(Of Guid) = DoUpdate_GetListOfListingsToDelete(dsDeletedChangedRecs)

        Dim lstDirLineGuidsAndUpdatedNumGuid As New List(Of MultNumberNeedingUpdate)

        ' Only CS1000_MPB, SL100 and CS2100_CEBus switches take part in number propagation. For
        ' any other value, the Select below does nothing and the list stays empty.
        Dim swType As Unique.DTO.Table.Switch.SwitchType = CType(p_modelState.HashTable("SwitchType"), Unique.DTO.Table.Switch.SwitchType)
        Select Case swType
            Case Unique.DTO.Table.Switch.SwitchType.CS1000_MPB, Unique.DTO.Table.Switch.SwitchType.SL100, Unique.DTO.Table.Switch.SwitchType.CS2100_CEBus
                Dim dsMainModifiedRecs As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet).GetChanges(DataRowState.Modified)

                'see if any numbers are being changed, then make sure the n umbers are only a part of a singe line, else update the other lines
                If dsMainModifiedRecs IsNot Nothing Then
                    For Each dr As DataRow In dsMainModifiedRecs.Tables(dirLineSchema.TableName).Rows
                        ' A null PrimaryDirectoryLineListingGUID marks the primary appearance.
                        ' This row's own GUID is what its secondaries point to.
                        If dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)) Is DBNull.Value Then
                            'this is a primary record of a muliple number line, all we have to do is to set all the 
                            'lowest buttons (the other records in the multiple number line) with the new gain, which
                            'is done in the update.da.updatedata method
                            If dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Original) IsNot DBNull.Value Then
                                If dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Current) IsNot DBNull.Value Then
                                    Dim origGuid As Guid = CType(dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Original), Guid)
                                    Dim newGuid As Guid = CType(dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Current), Guid)
                                    If origGuid <> newGuid Then
                                        ' For a primary, the key is the row's own GUID. The later
                                        ' step looks up every row whose
                                        ' PrimaryDirectoryLineListingGUID equals this key.
                                        Dim n As New MultNumberNeedingUpdate With {
                                            .DirLineGuid = CType(dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.GUID)), Guid),
                                            .NumberPlanListingGuid = newGuid
                                        }
                                        lstDirLineGuidsAndUpdatedNumGuid.Add(n)
                                    End If
                                End If
                            End If
                        Else
                            'this is a secondary appearance, just update it and forget it...
                            If dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Original) IsNot DBNull.Value Then
                                ' Same null rules as the primary branch: both versions must be
                                ' present to count as a change.
                                If dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Current) IsNot DBNull.Value Then
                                    Dim origGuid As Guid = Guid.Empty
                                    Dim newGuid As Guid = Guid.Empty
                                    origGuid = CType(dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Original), Guid)
                                    newGuid = CType(dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), DataRowVersion.Current), Guid)
                                    If origGuid <> newGuid Then
                                        ' For a secondary, the key is the GUID of its primary, so
                                        ' the whole family is addressed through the primary.
                                        ' Example: secondary S of primary P moves from number A to
                                        ' B. The list gets (P, B), P is set to B at once, and
                                        ' after the save every row pointing at P is set to B.
                                        Dim n As New MultNumberNeedingUpdate With {
                                            .DirLineGuid = CType(dr(dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)), Guid),
                                            .NumberPlanListingGuid = newGuid
                                        }
                                        lstDirLineGuidsAndUpdatedNumGuid.Add(n)
                                        ' The primary row is written straight away on the shared
                                        ' transaction, before DoUpdate_UpdateData saves the
                                        ' client's rows.
                                        UpdateCS2100AndSL100PrimaryAppearanceNumber(n)
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
        End Select

        'everythinf related to the delete etc is done here...the erasure/setdate/ etc...
        DoUpdate_UpdateData(p_modelState, True)

        ' Propagation runs after the base save, so it works on the rows as saved. Example on
        ' SL100: primary P moves from A to B and has secondaries S1 and S2. The entry (P, B) makes
        ' S1 and S2 point at number B. On CS1000_MPB the family is re-parented instead.
        If lstDirLineGuidsAndUpdatedNumGuid.Count > 0 Then
            Select Case swType
                Case Unique.DTO.Table.Switch.SwitchType.SL100, Unique.DTO.Table.Switch.SwitchType.CS2100_CEBus
                    UpdateCS2100AndSL100SecondaryAppearanceNumbers(lstDirLineGuidsAndUpdatedNumGuid)
                Case Unique.DTO.Table.Switch.SwitchType.CS1000_MPB
                    UpdateCS1000SecondaryAppearanceNumbers(lstDirLineGuidsAndUpdatedNumGuid)
            End Select
        End If

        ' Runs after the save so its "still referenced?" check sees the deleted lines gone.
        DoUpdate_SetDateLastDeletedForNumberPlanListing(lstDeletedListings)

        ' Only rows that were Added when DoUpdate started are passed in, so existing lines do not
        ' get a second assignment record.
        If dsMainChangedRecs IsNot Nothing Then
            DoInsert_ManageAssignmentGUID(p_modelState, dsMainChangedRecs)
        End If
    End Sub

#Region "Distributed to children functions"

    ''' <summary>
    ''' Loads the DirectoryLine row whose GUID equals mult.DirLineGuid (the primary) and sets its
    ''' NumberPlanListingGUID to the new number, all on the shared transaction.
    ''' </summary>
    Private Sub UpdateCS2100AndSL100PrimaryAppearanceNumber(mult As MultNumberNeedingUpdate)
        Dim dLSchema As New Common.Schema.DirectoryLine
        ' Guid.Empty is only a placeholder for building the WHERE clause. The command's first
        ' parameter is given the real value before execution.
        Dim guidItem As New Utilities.Search.Item(dLSchema.Fn(Common.Schema.DirectoryLine.Fields.GUID), "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Using cmd As System.Data.Common.DbCommand = MyBase.BuildCommandWithoutDisplay(daoHelper, dLSchema.TableName, guidItem, Nothing, 0, "*", Nothing, False)
                cmd.Connection = Connection
                cmd.Transaction = Transaction

                Dim whereClause1 As String = dLSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)
                ' Parameters(0) is the one parameter created from guidItem.
                cmd.Parameters(0).Value = mult.DirLineGuid

                Dim dt As DataTable = daoHelper.FillDataTable(cmd, dLSchema.TableName, False, False)

                ' If no row has that GUID, nothing is written.
                If ADOMod.IsDataTableWithRows(dt) Then
                    ' GUID is the key, so only the first row is taken and changed.
                    Dim dr1 As DataRow = dt.Rows(0)
                    dr1(dLSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)) = mult.NumberPlanListingGuid
                    DoUpdateWithoutDisplay(dt, Transaction)
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' One command is built and reused for every entry, with only the parameter changing. For each
    ''' entry, all rows whose PrimaryDirectoryLineListingGUID equals the entry's primary GUID are
    ''' set to the new number.
    ''' </summary>
    Private Sub UpdateCS2100AndSL100SecondaryAppearanceNumbers(needUpdate As List(Of MultNumberNeedingUpdate))
        Dim dLSchema As New Common.Schema.DirectoryLine
        Dim SecondCall As String
        Dim GuidItem As New Utilities.Search.Item(dLSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Using Cmd As System.Data.Common.DbCommand = MyBase.BuildCommandWithoutDisplay(daoHelper, dLSchema.TableName, GuidItem, Nothing, 0, "*", Nothing, False)
                Cmd.Connection = Connection
                Cmd.Transaction = Transaction

                SecondCall = dLSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)
                For Each n In needUpdate
                    ' This is the primary's GUID, so the query returns that primary's secondary
                    ' appearances, not the primary itself.
                    Cmd.Parameters(0).Value = n.DirLineGuid

                    Dim dt As DataTable = daoHelper.FillDataTable(Cmd, dLSchema.TableName, False, False)

                    If ADOMod.IsDataTableWithRows(dt) Then
                        For Each drToChange As DataRow In dt.Rows
                            drToChange(dLSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)) = n.NumberPlanListingGuid
                        Next
                        ' All changed rows of the batch are written in one call on the shared
                        ' transaction.
                        DoUpdateWithoutDisplay(dt, Transaction)
                    End If

                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' For each changed CS1000 family, reads DirectoryLineAssignedToPort rows for the key GUID. The
    ''' row with the lowest number in its Line text wins. Example: Line values whose first digit
    ''' runs are 5 and 2 give CalledNum 5 and then 2, so the second row's GUID is kept. The family
    ''' is then re-parented to that GUID.
    ''' </summary>
    Private Sub UpdateCS1000SecondaryAppearanceNumbers(needUpdate As List(Of MultNumberNeedingUpdate))
        Dim CS2nd As String
        Dim PrimaryGuid As Guid
        Dim lowestButtonNum As Integer
        Dim CalledNum As Integer
        Dim guidToBecomePrimary As Guid
        Dim dlPortSchema As New Common.Schema.View.DirectoryLineAssignedToPort
        Dim guidItem As New Utilities.Search.Item(dlPortSchema.Fn(Common.Schema.View.DirectoryLineAssignedToPort.Fields.GUID), "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Using Cmd As System.Data.Common.DbCommand = MyBase.BuildCommandWithoutDisplay(daoHelper, dlPortSchema.ViewName, guidItem, Nothing, 0, "*", Nothing, False)
                Cmd.Connection = Connection
                Cmd.Transaction = Transaction
                ' Parameters(0) takes each entry's key GUID in turn. The command and its
                ' connection are shared across all entries.
                For Each n In needUpdate
                    Cmd.Parameters(0).Value = n.DirLineGuid
                    Dim dt As DataTable = daoHelper.FillDataTable(Cmd, dlPortSchema.ViewName, False, False)
                    If ADOMod.IsDataTableWithRows(dt) Then
                        For Each dr As DataRow In dt.Rows
                            ' Rows without a Line value are ignored and cannot become primary.
                            If Not dr(dlPortSchema.Fn(Common.Schema.View.DirectoryLineAssignedToPort.Fields.Line)) Is DBNull.Value Then
                                'here we are parsing out the called number from the set config
                                CS2nd = Replace(CType(dr(dlPortSchema.Fn(Common.Schema.View.DirectoryLineAssignedToPort.Fields.Line)), String), " ", "")
                                PrimaryGuid = GuidHelper.ObjectToGuid(dr(dlPortSchema.Fn(Common.Schema.View.DirectoryLineAssignedToPort.Fields.GUID)))
                                ' Spaces were removed first, so the match takes the first run of
                                ' digits in the compacted Line text as the button or called
                                ' number.
                                Dim m As Match = Regex.Match(CS2nd, "\d+")
                                'we save the current called number, doesnt matter what type
                                CalledNum = CInt(m.Value)
                                ' A lowestButtonNum of 0 stands for "nothing chosen yet", so the
                                ' first parsed number is always taken.
                                If lowestButtonNum = 0 OrElse CalledNum < lowestButtonNum Then
                                    lowestButtonNum = CalledNum
                                    guidToBecomePrimary = PrimaryGuid
                                End If
                            End If
                        Next
                    End If

                    'now we know the correct lowest, whatever lowest we find This is the one that becomes 
                    UpdateCS1000SecondaryAppearanceNumbers_ChangePrimary(n.DirLineGuid, guidToBecomePrimary)

                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Re-parents one family. Every row currently pointing at originalPrimaryDirLineGUID is loaded.
    ''' The row equal to newPrimaryDirLineGUID gets a null pointer and becomes primary, and all the
    ''' others point at it. Example: S1 and S2 point at P, and the new primary is S2. Then S2 is set
    ''' to null and S1 to S2.
    ''' </summary>
    Private Sub UpdateCS1000SecondaryAppearanceNumbers_ChangePrimary(originalPrimaryDirLineGUID As Guid, newPrimaryDirLineGUID As Guid)
        Dim dlSchema As New Common.Schema.DirectoryLine
        Dim guidItem As New Utilities.Search.Item(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Using Cmd As System.Data.Common.DbCommand = MyBase.BuildCommandWithoutDisplay(daoHelper, dlSchema.TableName, guidItem, Nothing, 0, "*", Nothing, False)
                Cmd.Connection = Connection
                Cmd.Transaction = Transaction
                Cmd.Parameters(0).Value = originalPrimaryDirLineGUID
                Dim dt As DataTable = daoHelper.FillDataTable(Cmd, dlSchema.TableName, False, False)
                If ADOMod.IsDataTableWithRows(dt) Then
                    For Each dr As DataRow In dt.Rows
                        Dim rowGuid As Guid
                        rowGuid = GuidHelper.ObjectToGuid(dr.Item(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.GUID)))
                        ' Rows are matched by GUID. If the new primary is not among the loaded
                        ' rows, every loaded row simply points at it.
                        If rowGuid = newPrimaryDirLineGUID Then
                            dr(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)) = DBNull.Value
                        Else
                            dr(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)) = newPrimaryDirLineGUID
                        End If
                    Next
                    DoUpdateWithoutDisplay(dt, Transaction)
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds a list of NumberPlanListing GUIDs that lost a DirectoryLine in this update. Each GUID
    ''' appears once, and empty GUIDs are dropped. Only the first table of the deleted-changes
    ''' DataSet is read, so that table must be DirectoryLine.
    ''' </summary>
    Friend Function DoUpdate_GetListOfListingsToDelete(dsDeleted As DataSet) As List(Of Guid)
        'We should be deleting the NumberPlanListing that is linked to the DirectoryLineGUID 
        'when the DirectoryLine record is deleted.

        Dim rtnVal As New List(Of Guid)

        If Utilities.ADOMod.IsDatasetWithRows(dsDeleted) Then
            Dim schema As New Common.Schema.DirectoryLine
            Dim keyPairColumnName = schema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)
            Dim dtToProcess = dsDeleted.Tables(0)

            For Each dr As DataRow In dtToProcess.Rows
                ' Deleted rows expose only their Original version; reading the Current version
                ' would throw DeletedRowInaccessibleException.
                Dim guidToDel = Utilities.GuidHelper.ObjectToGuid(dr.Item(keyPairColumnName, DataRowVersion.Original))
                If guidToDel <> Guid.Empty Then
                    ' Duplicates are skipped. For example, two deleted appearances of the same
                    ' number give one entry.
                    If Not rtnVal.Contains(guidToDel) Then
                        rtnVal.Add(guidToDel)
                    End If
                End If
            Next
        End If

        Return rtnVal
    End Function


    ''' <summary>
    ''' A listing is stamped only when no DirectoryLine still references it. Listings still used by
    ''' another appearance are left untouched.
    ''' </summary>
    Friend Sub DoUpdate_SetDateLastDeletedForNumberPlanListing(lstDeletedListings As List(Of Guid))
        Dim dirLineSchema As New Common.Schema.DirectoryLine
        Dim numPlanListSchema As New Common.Schema.NumberPlanListing

        Using db As New DAOHelper(Nothing, Nothing, Nothing)
            Dim tbl_NumPlanListing As String = numPlanListSchema.TableName
            Dim guidItem As New Utilities.Search.Item(numPlanListSchema.Fn(Common.Schema.NumberPlanListing.Fields.GUID), "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
            ' One command is built for NumberPlanListing by GUID and reused for each listing, on
            ' the shared Connection and Transaction.
            Using Cmd As System.Data.Common.DbCommand = MyBase.BuildCommandWithoutDisplay(db, tbl_NumPlanListing, guidItem, Nothing, 1, "*", Nothing, False)
                Cmd.Connection = Connection
                Cmd.Transaction = Transaction
                Dim col_NumPlanListingGUID As String = dirLineSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)
                For Each guidToDel In lstDeletedListings
                    'Check to see if handset or DirLine still exists with the same
                    'Directory NumberPlanListingGUID.
                    Dim objDirLineGUID As Object = ExecuteScalarByRecord(db, dirLineSchema.TableName, col_NumPlanListingGUID, guidToDel, col_NumPlanListingGUID, True)
                    If objDirLineGUID Is Nothing Then

                        Cmd.Parameters(0).Value = guidToDel
                        Dim dt As DataTable = db.FillDataTable(Cmd, tbl_NumPlanListing, False, False)
                        If ADOMod.IsDataTableWithRows(dt) Then
                            ' Now.Date records today's date with the time part set to midnight.
                            ' Only the first matching listing row is changed.
                            dt.Rows(0)(numPlanListSchema.Fn(Common.Schema.NumberPlanListing.Fields.Date_Last_Deleted)) = Now.Date
                            DoUpdateWithoutDisplay(dt, Transaction)
                        End If
                    End If
                Next
            End Using
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' For each row still in the Deleted state whose original GUID is present, the base
    ''' assignment-cleanup routine is called. Original values are used because deleted rows have no
    ''' Current version.
    ''' </summary>
    Private Sub DoUpdate_DeleteAssignments(modState As ModelState, dsDataToDelete As DataSet, cnx As Data.Common.DbConnection)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        ' When no connection was passed in, a new one is created from the helper's database object
        ' so the cleanup still has a connection.
        If cnx Is Nothing Then
            cnx = db.DB.CreateConnection()
        End If
        For Each dr As DataRow In dsDataToDelete.Tables(0).Rows
            If dr.RowState = DataRowState.Deleted Then
                If dr("GUID", DataRowVersion.Original) IsNot DBNull.Value Then
                    DoDelete_ManageAssignmentTables(modState, dr("GUID", DataRowVersion.Original), db, cnx)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Wraps the base delete so that known constraint failures reach the user as readable messages.
    ''' The original exception is kept as the inner exception of the new one.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As ModelState)
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")
        Try
            MyBase.DoDelete(p_ModelState)
        Catch ex As UniqueException
            Dim inner = ex.InnerException

            If inner IsNot Nothing Then
                Dim newEx As Exception = Nothing

                ' The inner database message names what blocked the delete. A reference through
                ' PrimaryDirectoryLineListing means other appearances still point at this line.
                If inner.Message.Contains("PrimaryDirectoryLineListing") Then
                    newEx = New UniqueException("Unable to delete this number until all appearances referencing this number have been deleted.", ex)
                    Throw newEx
                ElseIf inner.Message.Contains("OfficeHuntGroupMember") Then
                    ' This message is used when the blocking reference comes from office hunt
                    ' group membership.
                    newEx = New UniqueException("This number is a member of an office hunt group. You must remove it from that group before it can be deleted.", ex)
                    Throw newEx
                Else
                    ' Any other inner failure is re-thrown without a new message.
                    Throw ex
                End If
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the privilege-filtered dropdown data for the DirectoryLine table into ds. The options
    ''' are scoped through AmbiguousParentSearchGuid to the given switch.
    ''' </summary>
    Public Sub GetDropDowns(ds As DataSet, switchGuid As Guid, p_modelState As ModelState)
        Dim dirLineSchema As New CAIRS.Common.Schema.DirectoryLine
        Dim dropDowns As New DropDowns(ds, dirLineSchema.TableName, m_UserPrivs, p_modelState)
        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        searchGroup.AmbiguousParentSearchGuid = switchGuid

        'create the dropdown based on the security(privilege) of the user
        dropDowns.BuildDropDown("DirectoryLine.InsertUpdate", dirLineSchema, Nothing, searchGroup, p_modelState, Nothing, False)
    End Sub

    ''' <summary>
    ''' Two lookups in a row: first the line's NumberPlanListingGUID, then that listing's
    ''' Directory_Number. The directory number string is returned as the assignment name.
    ''' </summary>
    Public Function GetDirectoryLineAssignmentName(directoryLineGuid As Guid, daoHelper As DAOHelper) As String
        Dim rtnValue As String = Nothing
        ' Looks up NumberPlanListingGUID from the row whose "GUID" equals directoryLineGuid. The
        ' table comes from the configured source schema.
        Dim directoryLineNumberPlanListingGuid = CType(ExecuteScalarByRecord(daoHelper,
                                                                           Me.m_settings.SourceSchema.TableOrViewName,
                                                                           Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString,
                                                                           directoryLineGuid, "GUID", False), Guid)
        Dim numPlanSchema As New Common.Schema.NumberPlanListing
        rtnValue = CType(ExecuteScalarByRecord(daoHelper,
                                               numPlanSchema.TableName,
                                               CAIRS.Common.Schema.NumberPlanListing.Fields.Directory_Number.ToString,
                                               directoryLineNumberPlanListingGuid, "GUID", False), String)

        Return rtnValue
    End Function

    ''' <summary>
    ''' One UPDATE clears PrimaryDirectoryLineListingGUID on every row that points at itself, which
    ''' turns each such row back into a plain primary. It runs on the helper's own database object,
    ''' outside any caller transaction.
    ''' </summary>
    Private Sub Do_FixPrimaryNumbersLinkedToSelf(p_modelState As ModelState)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(db)
        Dim schema As New Common.Schema.DirectoryLine

        cmdBuilder.AddRawSQLText($"UPDATE {schema.TableName} SET {schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)} = ")
        cmdBuilder.AddSQLParameter(schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), DBNull.Value, DbType.Guid)
        cmdBuilder.AddRawSQLText($" WHERE {schema.Fn(Common.Schema.DirectoryLine.Fields.GUID)} = {schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)}")

        Dim cmd = cmdBuilder.BuildDbCommand(True)
        db.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' Makes one line the primary for its number. Every other line with the same
    ''' NumberPlanListingGUID is pointed at it, and then its own pointer is cleared. Example: lines
    ''' L1, L2 and L3 share number N, and L2 is chosen. L1 and L3 get L2, and L2 gets null.
    ''' </summary>
    Private Sub Do_SetAsPrimary(p_modelState As ModelState)
        ' Both keys must be present in the model state before any database work starts.
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If
        If Not p_modelState.HashTable.Contains("NumberPlanListingGUID") Then
            Throw New ArgumentNullException($"NumberPlanListingGUID is a required field")
        End If
        Dim dirLineGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim numPlanGuid As Guid = CType(p_modelState.HashTable("NumberPlanListingGUID"), Guid)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        ' This handler opens its own connection and transaction instead of using the shared pair,
        ' so both UPDATEs commit or roll back together.
        Dim cnx As Data.Common.DbConnection = db.DB.CreateConnection()
        Dim tx As Data.Common.DbTransaction
        cnx.Open()
        tx = cnx.BeginTransaction()
        Try
            Dim dlSchema As New Common.Schema.DirectoryLine
            Dim cmdBldr As New DAOHelper.DAOCommandBuilder(db)
            cmdBldr.AddRawSQLText($"UPDATE {dlSchema.TableName} SET {dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)}=")
            cmdBldr.AddSQLParameter(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), dirLineGUID, DbType.Guid)
            cmdBldr.AddRawSQLText(" WHERE ")
            cmdBldr.AddSQLExpression(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), "=", numPlanGuid, DbType.Guid)
            cmdBldr.AddRawSQLText(" AND ")
            ' The chosen line is left out of the first UPDATE; otherwise it would end up pointing
            ' at itself.
            cmdBldr.AddSQLExpression(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.GUID), "<>", dirLineGUID, DbType.Guid)

            Dim cmd As Data.Common.DbCommand = cmdBldr.BuildDbCommand(True)
            cmd.Connection = cnx
            cmd.Transaction = tx
            cmd.ExecuteNonQuery()

            cmdBldr = New DAOHelper.DAOCommandBuilder(db)
            cmdBldr.AddRawSQLText($"UPDATE {dlSchema.TableName} SET {dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)}=")
            cmdBldr.AddSQLParameter(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), DBNull.Value, DbType.Guid)
            cmdBldr.AddRawSQLText(" WHERE ")
            cmdBldr.AddSQLExpression(dlSchema.Fn(Common.Schema.DirectoryLine.Fields.GUID), "=", dirLineGUID, DbType.Guid)
            cmd = cmdBldr.BuildDbCommand(True)
            cmd.Connection = cnx
            cmd.Transaction = tx
            cmd.ExecuteNonQuery()

            tx.Commit()
        Catch ex As Exception
            ' Any failure rolls back both UPDATEs, so the number is never left half re-parented.
            tx.Rollback()
            Throw ex
        Finally
            If tx IsNot Nothing Then
                tx.Dispose()
            End If
            If cnx IsNot Nothing Then
                cnx.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds a read-only, visible "Appearance_Type" column and fills it for every row. Rows with a
    ''' primary link are labelled secondary. Rows without one are labelled single or multiple call,
    ''' depending on whether any other line points at them. Columns.Add throws if the column already
    ''' exists, so this can run only once per table.
    ''' </summary>
    Private Sub AddMDNLinksToDirectoryLine(setRecordDataSet As DataSet, directoryLineTable As DataTable)
        directoryLineTable.Columns.Add("Appearance_Type")
        directoryLineTable.Columns("Appearance_Type").Caption = "Appearance Type"
        Display.Properties.ColumnVisible(directoryLineTable.Columns("Appearance_Type"), True) = True
        Display.Properties.ColumnReadOnly(directoryLineTable.Columns("Appearance_Type")) = True

        Dim sCol As String = Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString

        'create a filter for the non-null parents
        Dim vw As New DataView(directoryLineTable)
        ' IsNull swaps a null parent for the text 'Null', so this filter keeps only rows that have
        ' a parent, that is, secondary appearances.
        Dim strFilter As String = String.Format("Isnull({0}, 'Null') <> 'Null'", sCol)
        vw.RowFilter = strFilter

        'now iterate through all rows in the view, setting the appearance type
        For i = 0 To vw.Count - 1
            Dim rvw As DataRowView = vw(i)
            ' The enum name's underscores are turned into spaces for display.
            rvw("Appearance_Type") = Common.Schema.DirectoryLine.AppearanceType.Secondary_Appearance.ToString.Replace("_"c, " "c)
        Next

        'create a filter for the parent nulls
        Dim strFilter2 As String = String.Format("Isnull({0}, 'Null') = 'Null'", sCol)
        ' The same view is reused, and the filter is inverted to select primaries.
        vw.RowFilter = strFilter2

        'now iterate through all rows in the view, setting the appearance type
        For i = 0 To vw.Count - 1
            Dim rvw As DataRowView = vw(i)

            Dim dirLineGuid As Guid = CType(rvw("GUID"), Guid)
            ' One database query per primary row, run outside any transaction. The label reflects
            ' what is saved, not unsaved secondaries in this table.
            If IsSingleCallAppearance(dirLineGuid) Then
                rvw("Appearance_Type") = Common.Schema.DirectoryLine.AppearanceType.Single_Call.ToString
            Else
                rvw("Appearance_Type") = Common.Schema.DirectoryLine.AppearanceType.Multiple_Call_Appearance.ToString.Replace("_"c, " "c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True when no DirectoryLine row names dirLineGuid as its primary, meaning the line
    ''' has no secondary appearances.
    ''' </summary>
    Private Function IsSingleCallAppearance(dirLineGuid As Guid) As Boolean
        Dim dlSchema As New Common.Schema.DirectoryLine

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd1 As New DAOHelper.DAOCommandBuilder(daoHelper)
        cmd1.AddRawSQLText("SELECT GUID FROM " & dlSchema.TableName & " WHERE ")
        cmd1.AddSQLExpression(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString, "=", dirLineGuid, DbType.Guid)

        Dim cmd As Data.Common.DbCommand = cmd1.BuildDbCommand(True)
        Dim val As Object = daoHelper.DB.ExecuteScalar(cmd)

        ' ExecuteScalar gives Nothing when no row is found. DBNull is also treated as "no
        ' secondaries".
        If val Is Nothing OrElse val Is DBNull.Value Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' For a line that has secondaries, the set and line GUIDs of those secondaries are read from
    ''' the ConfiguredSetButtonDetails view and returned under "DataTable". For a single-call line,
    ''' "DataTable" is not written.
    ''' </summary>
    Private Sub Do_IsLastAppearance(p_modelState As ModelState)
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If
        Dim dirLineGuid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
        If Not IsSingleCallAppearance(dirLineGuid) Then
            Dim Db As New DAOHelper(Nothing, Nothing, Nothing)
            Dim builder As New DAOHelper.DAOCommandBuilder(Db)
            Dim setMain As New Common.Schema.SetMain
            Dim dirLine As New Common.Schema.DirectoryLine
            Dim viewButton As New Common.Schema.View.ConfiguredSetButtonDetails

            ' The column names are formed as table name plus "GUID". For example, table names
            ' SetMain and DirectoryLine give SetMainGUID and DirectoryLineGUID.
            builder.AddRawSQLText("SELECT " & setMain.TableName & "GUID, " & dirLine.TableName & "GUID FROM " & viewButton.ViewName & " WHERE ")
            builder.AddSQLExpression(dirLine.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), "=", dirLineGuid, DbType.Guid)

            Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)

            'command completed time to get the records!
            Dim dt As New DataTable(viewButton.ViewName)
            ' DataTable.Load reads the whole reader into the table.
            dt.Load(Db.DB.ExecuteReader(cmd))

            p_modelState.HashTable.Item("DataTable") = dt
        End If
    End Sub

    ''' <summary>
    ''' Repairs lines whose number does not belong to the set's site and switch. The
    ''' site/switch-matched number view is left-joined on the set's SiteGUID and SwitchGUID, and a
    ''' null join result marks a mislinked line. For each such line, a number matching the same
    ''' value in the right site and switch is looked up. If one is found, NumberPlanListingGUID is
    ''' rewritten; if not, the line counts as failed.
    ''' </summary>
    Private Sub Do_FixMislinkedSiteSwitchAndNumbers(p_modelState As ModelState)
        'This chunk of code is extensive, and commented.  Patience is required to go through each step and understand what is happening.

        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        ' Filled with numRelinked and numFailed at the end.
        Dim returnString = "Relinked {0} of {1} numbers. For failed numbers to be fixed, the Directory Number must be in the same Site and Switch as the configured set."
        Dim numRelinked As Integer = 0 'Holds number of records updated
        Dim numFailed As Integer = 0 'Holds number of records that could not find a matching Site and Switch combination.
        Dim setmainSchema As New Common.Schema.SetMain
        Dim dirLineSchema As New Common.Schema.DirectoryLine
        Dim setMainDirLineViewSchema As New Common.Schema.View.SetMainToDirectoryLine
        Dim viewDirLineBySiteAndSwitchSchema As New Common.Schema.View.DirectoryNumberBySwitchAndSite
        Dim numPlanListingSchema As New Common.Schema.NumberPlanListing


        'First check to see if there are any records missing a link to a number
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(db)
        ' First pass: count the mislinked lines. The second query repeats the same joins, adding
        ' an inner join to NumberPlanListing to fetch the actual number.
        cmdBuilder.AddRawSQLText("SELECT COUNT(*) FROM ")
        cmdBuilder.AddRawSQLText(setmainSchema.TableName & " INNER JOIN " & setMainDirLineViewSchema.ViewName & " ON " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.GUID, True))
        cmdBuilder.AddRawSQLText(" = " & setMainDirLineViewSchema.Fn(CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields.SetMainGUID, True) & " INNER JOIN ")
        cmdBuilder.AddRawSQLText(dirLineSchema.TableName & " ON " & setMainDirLineViewSchema.Fn(CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields.DirectoryLineGUID, True))
        cmdBuilder.AddRawSQLText(" = " & dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.GUID, True) & " LEFT OUTER JOIN " & viewDirLineBySiteAndSwitchSchema.ViewName & " ON ")
        cmdBuilder.AddRawSQLText(viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID, True) &
                                 " = " & dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True))
        cmdBuilder.AddRawSQLText(" AND " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID, True) &
                                 " = " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.SiteGUID, True))
        cmdBuilder.AddRawSQLText(" AND " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID, True) &
                                 " = " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.SwitchGUID, True))
        ' The view's GUID is null only when the left join found no number for the set's site and
        ' switch. This IS NULL test is what defines a mislinked line.
        cmdBuilder.AddRawSQLText(" WHERE " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID, True) & " IS NULL")

        'command completed time to get the records!
        Dim count As Integer
        Using cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            count = CInt(db.DB.ExecuteScalar(cmd))
            ' With nothing to fix, the message is filled with 0 and 0 and the handler returns
            ' early.
            If count = 0 Then
                p_modelState.HashTable.Item("ReturnMessage") = String.Format(returnString, 0, 0)
                Return
            End If
        End Using

        'Now we run through the records and start relinking them
        cmdBuilder = New DAOHelper.DAOCommandBuilder(db)
        'we get the data from the view 
        cmdBuilder.AddRawSQLText("SELECT " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.GUID, True) & ", " &
                                 setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.SiteGUID, True) & ", " &
                                 setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.SwitchGUID, True))
        cmdBuilder.AddRawSQLText(", " & dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.GUID, True) & " AS DirectoryLineGUID," &
                                 dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True))
        'we use the lookUpBySiteAndSwitch table for the directory numbers as we need to see if the direct number matchinng the configured set's site and switch
        'is in the directory number table.
        cmdBuilder.AddRawSQLText(", " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID, True) & ", ")
        'we use the actualGUID of the directory number to link the record say if the person pointed at the correct directory number in the wrong switch.
        cmdBuilder.AddRawSQLText(numPlanListingSchema.Fn(CAIRS.Common.Schema.NumberPlanListing.Fields.Directory_Number, True) & " AS ActualNumber FROM ")
        ' Same joins as the count, plus an INNER JOIN to NumberPlanListing, so lines without a
        ' linked listing are counted above but are not returned here.
        cmdBuilder.AddRawSQLText(setmainSchema.TableName & " INNER JOIN " & setMainDirLineViewSchema.ViewName & " ON " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.GUID, True))
        cmdBuilder.AddRawSQLText(" = " & setMainDirLineViewSchema.Fn(CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields.SetMainGUID, True) & " INNER JOIN ")
        cmdBuilder.AddRawSQLText(dirLineSchema.TableName & " ON " & setMainDirLineViewSchema.Fn(CAIRS.Common.Schema.View.SetMainToDirectoryLine.Fields.DirectoryLineGUID, True))
        cmdBuilder.AddRawSQLText(" = " & dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.GUID, True) & " INNER JOIN " & numPlanListingSchema.TableName & " ON ")
        cmdBuilder.AddRawSQLText(dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True) & " = ")
        cmdBuilder.AddRawSQLText(numPlanListingSchema.Fn(CAIRS.Common.Schema.NumberPlanListing.Fields.GUID, True) & " LEFT OUTER JOIN " & viewDirLineBySiteAndSwitchSchema.ViewName & " ON ")
        cmdBuilder.AddRawSQLText(viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID, True) &
                                 " = " & dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True))
        cmdBuilder.AddRawSQLText(" AND " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID, True) &
                                 " = " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.SiteGUID, True))
        cmdBuilder.AddRawSQLText(" AND " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID, True) &
                                 " = " & setmainSchema.Fn(CAIRS.Common.Schema.SetMain.Fields.SwitchGUID, True))
        ' Column ordinals used by the reader: 0 set GUID, 1 set SiteGUID, 2 set SwitchGUID, 3
        ' DirectoryLineGUID, 4 NumberPlanListingGUID, 5 the view GUID (always null here), 6
        ' ActualNumber.
        cmdBuilder.AddRawSQLText(" WHERE " & viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID, True) & " IS NULL")

        'command completed time to start fixing them
        Dim numbersNoLonger As String = "SELECT GUID FROM " & viewDirLineBySiteAndSwitchSchema.ViewName & " WHERE "
        Using cmd As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Using dr As System.Data.IDataReader = db.DB.ExecuteReader(cmd)
                'iterate through the records and find the new directory number GUID        
                Dim numberColumn As String = viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID)
                Dim numPlanSiteGuidColumn As String = viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SiteGUID)
                Dim numPlanSwitchGuidColumn As String = viewDirLineBySiteAndSwitchSchema.Fn(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.SwitchGUID)
                While dr.Read
                    Dim setMainGuid As Guid = dr.GetGuid(0)
                    Dim setSiteGuid As Guid = dr.GetGuid(1)
                    Dim setSwitchGuid As Guid
                    ' A set may have no switch. setSwitchGuid then keeps its default, and the
                    ' switch condition is left out of the lookup below.
                    If (Not dr.GetValue(2) Is DBNull.Value) Then
                        setSwitchGuid = dr.GetGuid(2)
                    End If
                    Dim directoryLineGUID As Guid = dr.GetGuid(3)
                    Dim numberPlanListingGuid As Guid = dr.GetGuid(4)
                    ' The actual directory number string is the lookup key for finding the
                    ' matching number in the set's site and switch.
                    Dim actualNumber As String = dr.GetString(6)
                    Dim cmd1 As Data.Common.DbCommand = Nothing
                    Dim cmd2 As Data.Common.DbCommand = Nothing
                    Try
                        'this query says find me the directory line guid from this table that has the number, site and switch equal to a certain site GUID and a certain switch GUID
                        'It's possible that there are numbers that no longer exist for a different site and switch.
                        Dim cmdBuilder1 As New DAOHelper.DAOCommandBuilder(db)
                        cmdBuilder1.AddRawSQLText(numbersNoLonger)
                        cmdBuilder1.AddSQLExpression(numberColumn, "=", actualNumber, DbType.String)
                        cmdBuilder1.AddRawSQLText(" AND ")
                        cmdBuilder1.AddSQLExpression(numPlanSiteGuidColumn, "=", setSiteGuid, DbType.Guid)
                        If setSwitchGuid <> Guid.Empty Then
                            cmdBuilder1.AddRawSQLText(" AND ")
                            cmdBuilder1.AddSQLExpression(numPlanSwitchGuidColumn, "=", setSwitchGuid, DbType.Guid)
                        End If

                        cmd1 = cmdBuilder1.BuildDbCommand(True)

                        ' ExecuteScalar returns Nothing when no row matches. That case is counted
                        ' as a failure.
                        Dim echutiveGuid As Object = db.DB.ExecuteScalar(cmd1)

                        If echutiveGuid Is Nothing Then
                            numFailed += 1
                            ' Continue While still runs the Finally block, so cmd1 is disposed on
                            ' the failure path as well.
                            Continue While
                        Else

                            'we now have the current new number to update we now compose the query to update the incorrectly pointed at directory line
                            cmdBuilder1 = New DAOHelper.DAOCommandBuilder(db)
                            ' Only this one line is rewritten, by its own GUID. Other lines
                            ' sharing the old number are untouched.
                            cmdBuilder1.AddRawSQLText("UPDATE " & dirLineSchema.TableName & " SET ")
                            cmdBuilder1.AddRawSQLText(dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID) & " = ")
                            'add the number plan lookup to lookup the correct guid for the line in
                            cmdBuilder1.AddSQLParameter(dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), echutiveGuid, DbType.Guid)
                            cmdBuilder1.AddRawSQLText(" WHERE " & dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.GUID) & " = ")
                            cmdBuilder1.AddSQLParameter(dirLineSchema.Fn(CAIRS.Common.Schema.DirectoryLine.Fields.GUID), directoryLineGUID, DbType.Guid)

                            cmd2 = cmdBuilder1.BuildDbCommand(True)
                            'we run the query to update the directory line
                            db.DB.ExecuteNonQuery(cmd2)

                            'increment the number of directory lines updated
                            numRelinked += 1
                        End If
                    Finally
                        'clean up...
                        If Not cmd1 Is Nothing Then
                            ' Each pass builds new commands, so they are disposed here, whether
                            ' the pass succeeded or failed.
                            cmd1.Dispose()
                        End If
                        If Not cmd2 Is Nothing Then
                            cmd2.Dispose()
                        End If
                    End Try
                End While
            End Using
        End Using


        ' Runs only after the reader is fully consumed, so the counts cover every mislinked line.
        p_modelState.HashTable.Item("ReturnMessage") = String.Format(returnString, numRelinked, numFailed)
    End Sub

    ''' <summary>
    ''' Finds secondary appearances whose number differs from their primary's number. Each one is
    ''' re-pointed at the primary line that holds its own number. Example: S points at P, where P
    ''' has number A but S has number B. If line Q has number B and a null pointer, S is set to Q;
    ''' if there is no such Q, S's pointer is set to NULL and S becomes primary.
    ''' </summary>
    Private Sub Do_FixNumbersLinkedToIncorrectParent(p_modelState As ModelState)
        Dim Schema As New Common.Schema.DirectoryLine
        'create a DAO Helper
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)

        'create the command that finds the multiple call appearance as primary
        Dim cmdBilder As New DAOHelper.DAOCommandBuilder(db)

        cmdBilder.AddRawSQLText($"SELECT {Schema.Fn(Common.Schema.DirectoryLine.Fields.GUID)},")
        cmdBilder.AddRawSQLText($"{Schema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)} FROM {Schema.TableName} dl WHERE ")
        cmdBilder.AddRawSQLText($"dl.{Schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)} IS NOT NULL AND dl.")

        ' The correlated subquery fetches the number of the row named in dl's primary pointer.
        ' Rows whose number differs from it are returned.
        cmdBilder.AddRawSQLText($"{Schema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)} <> (SELECT {Schema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)}")
        cmdBilder.AddRawSQLText($" FROM {Schema.TableName} WHERE {Schema.Fn(Common.Schema.DirectoryLine.Fields.GUID)} = dl.")
        cmdBilder.AddRawSQLText($"{Schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID)})")


        Dim cmd As Data.Common.DbCommand = cmdBilder.BuildDbCommand(True)
        Dim dtNumbersToChange As DataTable = Nothing
        DataTableLoader.FillTable(dtNumbersToChange, db, cmd)

        'itterate through the multiple call appearances to find all the other records 
        For Each dr As DataRow In dtNumbersToChange.Rows
            Dim appearanceDirectoryLineGUID As Guid = dr.Item(Schema.Fn(Common.Schema.DirectoryLine.Fields.GUID))
            Dim appearanceNumberPlanListingGUID As Guid = dr.Item(Schema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID))


            Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(db)
            cmdBuilder.AddRawSQLText($"SELECT {Schema.Fn(Common.Schema.DirectoryLine.Fields.GUID)} FROM {Schema.TableName} WHERE ")
            cmdBuilder.AddSQLExpression(Schema.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID), "=", appearanceNumberPlanListingGUID, DbType.Guid)
            cmdBuilder.AddRawSQLText($" AND ")
            ' Only lines with a null pointer count, so the match is the primary for that number.
            cmdBuilder.AddSQLExpression(Schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), " IS ", DBNull.Value, DbType.Guid)
            Dim cmd1 As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Dim objPrimaryDirLineGUID As Object = db.DB.ExecuteScalar(cmd1)

            ' Turning Nothing into DBNull makes the UPDATE write NULL when no primary exists for
            ' the number.
            If objPrimaryDirLineGUID Is Nothing Then objPrimaryDirLineGUID = DBNull.Value
            'Update DirectoryLine
            '--------------------
            'set clause --> PrimaryDirectoryLineGUID = the guid of primary directory line?
            'where clause --> DirectoryLineGUID = objDirectoryLineGUID      
            cmdBuilder = New DAOHelper.DAOCommandBuilder(db)
            cmdBuilder.AddRawSQLText($"UPDATE {Schema.TableName} SET ")
            cmdBuilder.AddSQLExpression(Schema.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), "=", objPrimaryDirLineGUID, DbType.Guid)
            cmdBuilder.AddRawSQLText($" WHERE ")
            cmdBuilder.AddSQLExpression(Schema.Fn(Common.Schema.DirectoryLine.Fields.GUID), "=", appearanceDirectoryLineGUID, DbType.Guid)

            Dim cmd2 As Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)

            db.DB.ExecuteNonQuery(cmd2)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds every appearance family from scratch inside one transaction. All primary pointers
    ''' are cleared first. Then, for each number, the line on the lowest qualifying set button
    ''' becomes primary, and every other line with that number points at it. A failure at any point
    ''' rolls back the clearing as well.
    ''' </summary>
    Private Sub Do_FixAllNumbersLowestButtonToPrimary(ByVal p_modelState As ModelState)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cnx = db.DB.CreateConnection()
        Dim tx As Data.Common.DbTransaction
        cnx.Open()
        tx = cnx.BeginTransaction()
        Try
            Dim dirLine As New Common.Schema.DirectoryLine
            Dim setButton As New Common.Schema.SetButton
            Dim setMain As New Common.Schema.SetMain
            Dim setType As New Common.Schema.SetType
            Dim setTypeBySwitchType As New Common.Schema.SetTypeBySwitchType
            Dim numberPlanListing As New Common.Schema.NumberPlanListing
            Dim switchs As New Common.Schema.Switch
            Dim setTypeVirtualButton As New Common.Schema.SetTypeVirtualButton
            Dim builder As DAOHelper.DAOCommandBuilder

            builder = New DAOHelper.DAOCommandBuilder(db)
            builder.AddRawSQLText("UPDATE " & dirLine.TableName & " SET ")
            ' There is no WHERE clause, so this clears PrimaryDirectoryLineListingGUID on every
            ' DirectoryLine row.
            builder.AddSQLExpression(dirLine.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), "=", DBNull.Value, DbType.Guid)
            Dim cmd1 As Data.Common.DbCommand = builder.BuildDbCommand(True)
            cmd1.Connection = cnx
            cmd1.Transaction = tx
            cmd1.ExecuteNonQuery()

            builder = New DAOHelper.DAOCommandBuilder(db)
            ' A T-SQL cursor walks the distinct NumberPlanListingGUIDs. A button qualifies only
            ' when its number is at least the lowest virtual button number for its set type under
            ' its switch's type. TOP (1) ordered by Button_Number picks the lowest one. Example:
            ' number N sits on button 2 of one set and button 4 of another, with a lowest virtual
            ' button of 1. The button-2 line becomes primary, and the other line points at it.
            ' Resetting @PrimaryDirLineGUID to NULL matters because a SELECT that finds no row
            ' leaves the variable unchanged. Without the reset, the previous number's primary
            ' would carry over.
            Dim sql = $"
				DECLARE @NumberPlanListingGUID Uniqueidentifier 
				DECLARE @PrimaryDirLineGUID Uniqueidentifier 				
				DECLARE db_cursor CURSOR FOR  
				SELECT DISTINCT  {dirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True)} AS UserGUID
				FROM {dirLine.TableName}
				OPEN db_cursor  

				FETCH NEXT FROM db_cursor INTO  @NumberPlanListingGUID
				WHILE @@FETCH_STATUS = 0   

				BEGIN   
					SELECT        TOP (1) @PrimaryDirLineGUID = {dirLine.Fn(Common.Schema.DirectoryLine.Fields.GUID, True)} 
					FROM             {dirLine.TableName} INNER JOIN
											{setButton.TableName} ON  {dirLine.Fn(Common.Schema.DirectoryLine.Fields.SetButtonGUID, True)}  = {setButton.Fn(Common.Schema.SetButton.Fields.GUID, True)} INNER JOIN
											{setMain.TableName} ON {setButton.Fn(Common.Schema.SetButton.Fields.SetGUID, True)} = {setMain.Fn(Common.Schema.SetMain.Fields.GUID, True)} INNER JOIN
											{setType.TableName} ON {setMain.Fn(Common.Schema.SetMain.Fields.SetTypeGUID, True)} = {setType.Fn(Common.Schema.SetType.Fields.GUID, True)}  INNER JOIN
											{setTypeBySwitchType.TableName} ON {setType.Fn(Common.Schema.SetType.Fields.GUID, True)}=  {setTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.SetTypeGUID, True)}  INNER JOIN
											{numberPlanListing.TableName} ON {dirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True)}  = {numberPlanListing.Fn(Common.Schema.NumberPlanListing.Fields.GUID, True)}  INNER JOIN
											{switchs.TableName} ON  {setMain.Fn(Common.Schema.SetMain.Fields.SwitchGUID, True)}  = {switchs.Fn(Common.Schema.Switch.Fields.GUID, True)} AND {setTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True)} = {switchs.Fn(Common.Schema.Switch.Fields.Switch_Type, True)}  INNER JOIN
												 (SELECT {setTypeVirtualButton.Fn(Common.Schema.SetTypeVirtualButton.Fields.GUID)}, MIN({setTypeVirtualButton.Fn(Common.Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number)}) AS LowestButtonNumberOnSet
												   FROM {setTypeVirtualButton.TableName}
												   GROUP BY  {setTypeVirtualButton.Fn(Common.Schema.SetTypeVirtualButton.Fields.GUID)}) AS derivedSetTypeVirtButton ON 
											 {setTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.GUID, True)}= derivedSetTypeVirtButton.{setTypeVirtualButton.Fn(Common.Schema.SetTypeVirtualButton.Fields.GUID)} AND 
											 {setButton.Fn(Common.Schema.SetButton.Fields.Button_Number, True)}  >= derivedSetTypeVirtButton.LowestButtonNumberOnSet
					WHERE        ({dirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True)} = @NumberPlanListingGUID)
					ORDER BY {setButton.Fn(Common.Schema.SetButton.Fields.Button_Number, True)} , {setButton.Fn(Common.Schema.SetButton.Fields.Button_Number, True)} 

				IF @PrimaryDirLineGUID IS NOT NULL
				Update {dirLine.TableName}
				Set {dirLine.Fn(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True)}= @PrimaryDirLineGUID
				Where {dirLine.Fn(Common.Schema.DirectoryLine.Fields.GUID, True)} <> @PrimaryDirLineGUID and {dirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID, True)}  = @NumberPlanListingGUID 
				
				Set @PrimaryDirLineGUID = NULL

				FETCH NEXT FROM db_cursor INTO  @NumberPlanListingGUID

				END   
  
				CLOSE db_cursor
				DEALLOCATE db_cursor"

            builder.AddRawSQLText(sql)
            Dim cmd2 As Data.Common.DbCommand = builder.BuildDbCommand(True)
            cmd2.Connection = cnx
            cmd2.Transaction = tx
            cmd2.ExecuteNonQuery()

            ' Commit happens only after both statements succeed.
            tx.Commit()
        Catch ex As Exception
            tx.Rollback()
            Throw ex
        Finally
            If tx IsNot Nothing Then
                tx.Dispose()
            End If
            If cnx IsNot Nothing Then
                cnx.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The incoming "GUID" is matched against NumberPlanListingGUID, looking for a line with that
    ''' number and no primary pointer. "ReturnValue" is True when no such line exists. "GUID" in the
    ''' model state is then overwritten with the found line's GUID, or with Nothing/DBNull.
    ''' </summary>
    Private Sub Do_IsPrimaryAppearance(ByVal p_modelState As ModelState)
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If

        Dim dlGuid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
        Dim dlSchema As New Common.Schema.DirectoryLine

        Dim daoHlpr As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBldr As New DAOHelper.DAOCommandBuilder(daoHlpr)
        cmdBldr.AddRawSQLText("SELECT GUID FROM " & dlSchema.TableName & " WHERE ")
        cmdBldr.AddSQLExpression(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString, "=", dlGuid, DbType.Guid)
        cmdBldr.AddRawSQLText(" AND ")
        ' The IS comparison with DBNull tests that the pointer is null, so only primary lines can
        ' match.
        cmdBldr.AddSQLExpression(Common.Schema.DirectoryLine.Fields.PrimaryDirectoryLineListingGUID.ToString, " IS ", DBNull.Value, DbType.Guid)

        Dim cmd As Data.Common.DbCommand = cmdBldr.BuildDbCommand(True)
        Dim objDirLineGuid As Object = daoHlpr.DB.ExecuteScalar(cmd)

        If objDirLineGuid Is Nothing OrElse objDirLineGuid Is DBNull.Value Then
            p_modelState.HashTable.Item("ReturnValue") = True
        Else
            p_modelState.HashTable.Item("ReturnValue") = False
        End If
        ' This replaces the caller's input value in the hashtable, so callers must read the
        ' original "GUID" before dispatching.
        p_modelState.HashTable.Item("GUID") = objDirLineGuid
    End Sub

    ''' <summary>
    ''' Returns the line's ProvisionGUID. Guid.Empty comes back both when no line has that GUID and
    ''' when the column is null, so callers cannot tell those cases apart.
    ''' </summary>
    Public Shared Function GetDirLinePropGUID(dirLineGUID As Guid) As Guid
        Dim objDirLineProvGUID As Object
        Dim objRtnVal As Guid
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim daobdr As New DAOHelper.DAOCommandBuilder(db)
        ' The table name is written as the literal "DirectoryLine" here, not taken from the schema
        ' object.
        daobdr.AddRawSQLText("SELECT " & Common.Schema.DirectoryLine.Fields.ProvisionGUID.ToString & " FROM DirectoryLine WHERE ")
        daobdr.AddSQLExpression(Common.Schema.DirectoryLine.Fields.GUID.ToString, "=", dirLineGUID, DbType.Guid)
        Using cmd = daobdr.BuildDbCommand(True)
            objDirLineProvGUID = db.DB.ExecuteScalar(cmd)
        End Using

        If objDirLineProvGUID IsNot Nothing AndAlso objDirLineProvGUID IsNot DBNull.Value Then
            objRtnVal = CType(objDirLineProvGUID, Guid)
            Return objRtnVal
        Else
            Return Guid.Empty
        End If
    End Function

    ''' <summary>
    ''' Pairs the GUID of the line whose family must change with the NumberPlanListingGUID the
    ''' family should take. DoUpdate creates these and hands them to the propagation routines.
    ''' </summary>
    Private Class MultNumberNeedingUpdate
        Private _dirLineGuid As Guid
        Private _numberPlanListGuid As Guid

        Public Property DirLineGuid As Guid
            Get
                Return _dirLineGuid
            End Get
            Set(value As Guid)
                _dirLineGuid = value
            End Set
        End Property

        Public Property NumberPlanListingGuid As Guid
            Get
                Return _numberPlanListGuid
            End Get
            Set(value As Guid)
                _numberPlanListGuid = value
            End Set
        End Property
    End Class
End Class
