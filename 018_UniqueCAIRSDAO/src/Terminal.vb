' Data-access classes for terminal frames, terminal types, frame pin blocks and terminal
' connections. Each is a DAOBase subclass set up by a shared Settings function that names its
' schema, sort fields, parent GUID field and action and display keys. Requests arrive as a
' ModelState routed by ActionKey. Unknown keys reach ManageCustomActionKey, which switches the
' list key or parent field on the instance settings and reuses the base list. Deletes and updates
' are guarded by lookups that raise readable errors. TerminalConnection also runs a two-step
' import that creates connection multiples through a TerminalConnectionPath instance.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.DAO.DAOHelper
Imports Unique.CAIRS.Common.Tools
Imports Unique.CAIRS.DAO.DAOBase.DAOBaseHelper
Imports System.Text
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Class derived from DAOBase for the Terminal Frame schema
''' </summary>
''' <remarks></remarks>
Public Class TerminalFrame
    Inherits DAOBase

    ''' <summary>
    ''' MyBase.New receives the result of the shared Settings function, so every new instance starts
    ''' from a freshly built helper.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the configuration handed to the base class; the function name doubles as its return
    ''' variable, so each Settings line edits the object that is returned. By default frames are
    ''' listed under a TerminalGUID and sorted by frame name.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Settings = New DAOBase.DAOBaseHelper("Terminal Frame", DAOBase.DAOBaseHelper.Options.None)
        Settings.PrimarySortField = View.TerminalFrameList.Fields.Frame_Name.ToString
        Settings.SourceSchema = New Common.Schema.TerminalFrame
        Settings.ParentGuidFieldName = View.TerminalFrameList.Fields.TerminalGUID.ToString
        Settings.Actions.SelectKey = "TerminalFrame.SELECT"
        Settings.Actions.InsertBeginKey = "TerminalFrame.INSERT.BEGIN"
        Settings.Actions.InsertKey = "TerminalFrame.INSERT"
        Settings.Actions.DeleteKey = "TerminalFrame.DELETE"
        Settings.Actions.UpdateKey = "TerminalFrame.UPDATE"
        Settings.Actions.ListKey = "TerminalFrame.LIST"
        Settings.Displays.InsertUpdate = "TerminalFrame.InsertUpdate"
        Settings.Displays.List = "TerminalFrame.List"
    End Function

    ''' <summary>
    ''' Only the by-building list key is added here; every other key falls through to the base
    ''' handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "TerminalFrame.LIST.ByBuilding"
                DoListByBuilding(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Rewrites the list key and parent field on the instance settings so rows are filtered by
    ''' BuildingGUID instead of TerminalGUID. These changes stay on the instance, which is why
    ''' DoList sets them back.
    ''' </summary>
    Private Sub DoListByBuilding(p_modelState As ModelState)
        m_settings.Actions.ListKey = "TerminalFrame.LIST.ByBuilding"
        m_settings.ParentGuidFieldName = View.TerminalFrameList.Fields.BuildingGUID.ToString
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Restores the default list key and TerminalGUID parent field on every call, undoing an
    ''' earlier by-building list on the same instance before the base list runs.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)
        m_settings.Actions.ListKey = "TerminalFrame.LIST"
        m_settings.ParentGuidFieldName = View.TerminalFrameList.Fields.TerminalGUID.ToString
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Runs when a delete hits a database error; if ConnectionMultiple rows still reference the
    ''' frame, a readable message replaces the error and keeps the original exception as its inner
    ''' exception. Otherwise the base handling decides.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ex As Data.Common.DbException, daoHelper As DAOHelper, deleteRecordGuid As Guid)
        If FrameInUse(deleteRecordGuid, daoHelper) Then
            Throw New UniqueException(
                "This frame cannot be deleted because this one or more connection paths is assigned in this frame.",
                ex)
        End If
        MyBase.DoDelete_ManageDbException(ex, daoHelper, deleteRecordGuid)
    End Sub

    ''' <summary>
    ''' True when any ConnectionMultiple row holds this GUID in its FrameGUID column. Declared
    ''' Friend so other classes in the assembly can run the same check.
    ''' </summary>
    Friend Function FrameInUse(ByVal frameGuid As Guid, ByVal p_daoHelper As DAOHelper) As Boolean
        Return RecordInUse(p_daoHelper, frameGuid, "ConnectionMultiple", Common.Schema.ConnectionMultiple.Fields.FrameGUID.ToString)
    End Function

End Class

''' <summary>
''' Class derived from DAOBase for the Terminal Type schema
''' </summary>
''' <remarks></remarks>
Public Class TerminalType
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Same pattern as the frame settings, sorted by terminal type name; no parent GUID field is
    ''' set, so types are not listed under a parent.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Settings = New DAOBase.DAOBaseHelper("Terminal Type", DAOBase.DAOBaseHelper.Options.None)
        Settings.PrimarySortField = Common.Schema.TerminalType.Fields.Terminal_Type.ToString
        Settings.SourceSchema = New Common.Schema.TerminalType
        Settings.Actions.SelectKey = "TerminalType.SELECT"
        Settings.Actions.InsertBeginKey = "TerminalType.INSERT.BEGIN"
        Settings.Actions.InsertKey = "TerminalType.INSERT"
        Settings.Actions.DeleteKey = "TerminalType.DELETE"
        Settings.Actions.UpdateKey = "TerminalType.UPDATE"
        Settings.Actions.ListKey = "TerminalType.LIST"
        Settings.Displays.InsertUpdate = "TerminalType.InsertUpdate"
        Settings.Displays.List = "TerminalType.List"
    End Function

    ''' <summary>
    ''' A failed delete is reported through the base item-in-use error when a Terminal row still
    ''' points at this type; any other database error is rethrown.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ex As Data.Common.DbException, daoHelper As DAOHelper, deleteRecordGuid As Guid)
        If TerminalTypeInUse(daoHelper, deleteRecordGuid) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Looks for the type GUID in the TerminalTypeGUID column of the Terminal table, taking both
    ''' table and column names from the schema object.
    ''' </summary>
    Private Function TerminalTypeInUse(daoHelper As DAOHelper, deleteRecordGuid As Guid) As Boolean
        Dim schemaTerminal As New Common.Schema.Terminal
        Return RecordInUse(daoHelper, deleteRecordGuid, schemaTerminal.TableName, schemaTerminal.Fn(Common.Schema.Terminal.Fields.TerminalTypeGUID))
    End Function

End Class

''' <summary>
''' Pin blocks within a terminal frame; fields come from the TerminalFrameUsage view while the
''' source schema is TerminalRowBlockPin. Updates are checked so a block cannot shrink past pins
''' already used by connections.
''' </summary>
Public Class TerminalBlock
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Blocks are listed under their frame and sorted by row number, then starting pin.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Settings = New DAOBase.DAOBaseHelper("Terminal Frame Block", DAOBase.DAOBaseHelper.Options.None)
        Settings.ParentGuidFieldName = View.TerminalFrameUsage.Fields.FrameGUID.ToString
        Settings.PrimarySortField = View.TerminalFrameUsage.Fields.Row_Number.ToString
        Settings.SecondarySortField = View.TerminalFrameUsage.Fields.Start_Pin_Number.ToString
        Settings.SourceSchema = New Common.Schema.TerminalRowBlockPin
        Settings.Actions.SelectKey = "TerminalBlock.SELECT"
        Settings.Actions.InsertBeginKey = "TerminalBlock.INSERT.BEGIN"
        Settings.Actions.InsertKey = "TerminalBlock.INSERT"
        Settings.Actions.DeleteKey = "TerminalBlock.DELETE"
        Settings.Actions.UpdateKey = "TerminalBlock.UPDATE"
        Settings.Actions.ListKey = "TerminalBlock.LIST"
        Settings.Displays.InsertUpdate = "TerminalBlock.InsertUpdate"
        Settings.Displays.List = "TerminalBlock.List"
    End Function

    ''' <summary>
    ''' The by-terminal list swaps only the parent field to TerminalGUID and keeps the regular list
    ''' key; DoList switches the field back to FrameGUID.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "TerminalBlock.LIST.ByTerminal"
                m_settings.ParentGuidFieldName = View.TerminalFrameUsage.Fields.TerminalGUID.ToString
                MyBase.DoList(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoList(p_modelState As ModelState)
        m_settings.ParentGuidFieldName = View.TerminalFrameUsage.Fields.FrameGUID.ToString
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Adds the first connection pin as a third sort key, so several usage rows of one block come
    ''' out in pin order; for example rows of row 2, block starting at pin 1, with connection pins
    ''' 11 and 1 sort as 1 then 11.
    ''' </summary>
    Protected Overrides Function DoList_OrderByClause() As String

        Dim returnVal As New StringBuilder
        returnVal.Append(" ORDER BY ")
        returnVal.Append(View.TerminalFrameUsage.Fields.Row_Number.ToString)
        returnVal.Append(",")
        returnVal.Append(View.TerminalFrameUsage.Fields.Start_Pin_Number.ToString)
        returnVal.Append(",")
        returnVal.Append(View.TerminalFrameUsage.Fields.Starting_Pin_In_Connection.ToString)
        Return returnVal.ToString

    End Function

    ''' <summary>
    ''' The pin check runs first, so an exception from it stops the update before the base writes
    ''' anything.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        DoUpdate_ThrowErrorIfDeletedPinsInUse(p_modelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    ''' <summary>
    ''' For each posted row, compares the original and current pin range; when the block loses pins
    ''' at either end, it queries TerminalFrameUsage for connection pins outside the new range and
    ''' throws naming their span. Rows whose range grows or stays the same are skipped.
    ''' </summary>
    Private Sub DoUpdate_ThrowErrorIfDeletedPinsInUse(p_modelState As ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)

        ' Ordinals are looked up once, before the loop, so each row reads the original and current
        ' versions of the same columns by index. Top is the end pin, bottom the start pin.
        Dim rowTop As Integer = dt.Columns(View.TerminalFrameUsage.Fields.End_Pin_Number.ToString).Ordinal
        Dim rowBottom As Integer = dt.Columns(View.TerminalFrameUsage.Fields.Start_Pin_Number.ToString).Ordinal

        Dim guidField As String = View.TerminalFrameUsage.Fields.FrameGUID.ToString
        Dim rowField As String = View.TerminalFrameUsage.Fields.Row_Number.ToString
        Dim pinField As String = View.TerminalFrameUsage.Fields.Start_Pin_Number.ToString

        Dim lotPinField As String = View.TerminalFrameUsage.Fields.Starting_Pin_In_Connection.ToString
        Dim lotPinEndField As String = View.TerminalFrameUsage.Fields.Ending_Pin_In_Connection.ToString

        For Each row As DataRow In dt.Rows
            Dim blockTopOriginal As Int16 = CShort(row.Item(rowTop, DataRowVersion.Original))
            Dim blockTopnew As Int16 = CShort(row.Item(rowTop))
            Dim blockBottomOriginal As Int16 = CShort(row.Item(rowBottom, DataRowVersion.Original))
            Dim blockBottomnew As Int16 = CShort(row.Item(rowBottom))
            Dim blockChanged As Boolean = False
            ' Changed means the top moved down or the bottom moved up. Example: pins 1 to 50
            ' edited to 1 to 40 gives 50 > 40, so the block is checked; 1 to 60 is not.
            If blockTopOriginal > blockTopnew Then
                blockChanged = True
            ElseIf blockBottomOriginal < blockBottomnew Then
                blockChanged = True
            End If

            ' Frame, row and start pin are read from the current values, so the search targets the
            ' block as edited.
            If blockChanged Then
                Dim guidFrame As Guid = CType(row(guidField), Guid)
                Dim row_ColCode As Int16 = CType(row(rowField), Int16)
                Dim row_ColFirstPinNo As Int16 = CType(row(pinField), Int16)

                ' The AND group limits the search to this block: same frame, row number and start
                ' pin.
                Dim searchSearchFrame As New Search.Group(Search.SearchOperator.[And])
                searchSearchFrame.AddItemToSearch(New Search.Item(guidField, "=", guidFrame, DbType.Guid))
                searchSearchFrame.AddItemToSearch(New Search.Item(rowField, "=", row_ColCode, DbType.Int16))
                searchSearchFrame.AddItemToSearch(New Search.Item(pinField, "=", row_ColFirstPinNo, DbType.Int16))

                ' A usage row falls outside the new range when it starts below the new bottom or
                ' ends above the new top. With a new range of 1 to 40, a connection on pins 41 to
                ' 45 matches because 45 > 40.
                Dim searchPins As New Search.Group(Search.SearchOperator.[Or])
                searchPins.AddItemToSearch(New Search.Item(lotPinField, "<", blockBottomnew, DbType.Int16))
                searchPins.AddItemToSearch(New Search.Item(lotPinEndField, ">", blockTopnew, DbType.Int16))
                searchSearchFrame.AddGroupToSearch(searchPins)

                ' A fresh DAOHelper runs this query, built from the raw view name plus a WHERE
                ' clause generated from the search group.
                Dim db As New DAOHelper
                Dim cb As New DAOCommandBuilder(db)
                cb.AddRawSQLText("SELECT * FROM ")
                cb.AddRawSQLText("TerminalFrameUsage")
                cb.AddWhereClauseFromSearchGroup(searchSearchFrame)
                Dim dt_result As DataTable = db.FillDataTable(cb.BuildDbCommand, "TerminalFrameUsage")
                ' No table or no rows means nothing in this block is in use, and the loop moves on
                ' to the next row.
                If dt_result IsNot Nothing Then
                    If dt_result.Rows.Count > 0 Then
                        ' Seeds are the extreme Int16 values so the first matching row replaces
                        ' both. Example: matches on pins 41–45 and 47–48 give 41 and 48.
                        Dim deletedPinBottom As Int16 = Int16.MaxValue
                        Dim deletedPinTop As Int16 = Int16.MinValue
                        For Each deleted_pin As DataRow In dt_result.Rows
                            Dim pinBottom As Int16 = CType(deleted_pin.Item(lotPinField), Int16)
                            Dim pinTop As Int16 = CType(deleted_pin.Item(lotPinEndField), Int16)
                            If pinBottom < deletedPinBottom Then
                                deletedPinBottom = pinBottom
                            End If
                            If pinTop > deletedPinTop Then
                                deletedPinTop = pinTop
                            End If
                        Next

                        ' The message gives the lowest start and highest end across all
                        ' conflicting usage rows of the block.
                        Throw New UniqueException(
                            "In row " & row_ColCode.ToString & ", block " & row_ColFirstPinNo.ToString &
                            ", Pins " & deletedPinBottom.ToString & " to " & deletedPinTop.ToString & " are in use and must be unassigned before reducing the pins in this block.")
                    End If
                End If

            End If

        Next
    End Sub

End Class

''' <summary>
''' Links a terminal to a connection group, with list variants by terminal, building or connection,
''' a connection-name lookup, guarded deletes, and an import that creates connection multiples for a
''' range of path numbers.
''' </summary>
Public Class TerminalConnection
    Inherits DAOBase

    ''' <summary>
    ''' Names of the extra Integer columns added at import insert-begin and removed again at import
    ''' insert; both steps must use the same names.
    ''' </summary>
    Private Const StartPathNumber As String = "StartPathNumber"
    Private Const EndPathNumber As String = "EndPathNumber"
    Private Const StartBindingPost As String = "StartBindingPost"

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Action keys come from a Common.Actions.TerminalConnection object instead of being set one by
    ''' one; records are listed under a terminal, sorted by Sort then ConnectionGUID.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Settings = New DAOBase.DAOBaseHelper(New Common.Actions.TerminalConnection, "Terminal Connection")
        Settings.ParentGuidFieldName = View.TerminalConnectionList.Fields.TerminalGUID.ToString
        Settings.PrimarySortField = View.TerminalConnectionList.Fields.Sort.ToString
        Settings.SecondarySortField = View.TerminalConnectionList.Fields.ConnectionGUID.ToString
        Settings.SourceSchema = New Common.Schema.TerminalConnection
        Settings.Displays.InsertUpdate = "TerminalConnection.InsertUpdate"
        Settings.Displays.List = "TerminalConnection.List"
    End Function

    ''' <summary>
    ''' Routes the extra list variants and the two import steps; other keys go to the base.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "TerminalConnection.LIST.ByBuilding"
                DoListByBuilding(p_modelState)
            Case "TerminalConnection.LIST.ConnectionNameByTrnl"
                DoListConnectionNameByTerminal(p_modelState)
            Case "TerminalConnection.LIST.ByConnection"
                DoListByConnection(p_modelState)
            Case "TerminalConnection.INSERT.BEGIN.Import"
                DoInsertBeginImport(p_modelState)
            Case "TerminalConnection.INSERT.Import"
                DoInsertImport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Resets list key and parent field to the by-terminal defaults, since the other list variants
    ''' change them on the instance.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)
        m_settings.Actions.ListKey = "TerminalConnection.LIST"
        m_settings.ParentGuidFieldName = View.TerminalConnectionList.Fields.TerminalGUID.ToString
        MyBase.DoList(p_modelState)
    End Sub

    Private Sub DoListByBuilding(p_modelState As ModelState)
        m_settings.Actions.ListKey = "TerminalConnection.LIST.ByBuilding"
        m_settings.ParentGuidFieldName = View.TerminalConnectionList.Fields.BuildingGUID.ToString
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Lists under a connection GUID and passes an extra key string to the base list along with the
    ''' model state.
    ''' </summary>
    Private Sub DoListByConnection(p_modelState As ModelState)
        m_settings.Actions.ListKey = "TerminalConnection.LIST.ByConnection"
        m_settings.ParentGuidFieldName = View.TerminalConnectionList.Fields.ConnectionGUID.ToString
        MyBase.DoList(p_modelState, "TerminalConnection.List.ByConnection")
    End Sub

    ''' <summary>
    ''' Returns the GUID and name of each connection group linked to the terminal in
    ''' HashTable("GUID"), by joining ConnectionGroup to TerminalConnection on ConnectionGroupGUID
    ''' and filtering on TerminalGUID. The result replaces HashTable("DataSet"), in a table named
    ''' after the ConnectionGroup table.
    ''' </summary>
    Private Sub DoListConnectionNameByTerminal(p_modelState As ModelState)
        Dim db As New DAOHelper
        Dim cb As New DAOCommandBuilder(db)
        Dim schemaCG As New Common.Schema.ConnectionGroup
        Dim schemaTC As New Common.Schema.TerminalConnection
        Dim terminalGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        cb.AddRawSQLText("SELECT ")
        cb.AddRawSQLText(schemaCG.Fn(Common.Schema.ConnectionGroup.Fields.GUID, True))
        cb.AddRawSQLText(",")
        cb.AddRawSQLText(schemaCG.Fn(Common.Schema.ConnectionGroup.Fields.Connection_Name, True))
        cb.AddRawSQLText(" FROM ")
        cb.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(schemaCG.TableName, schemaCG.Fn(Common.Schema.ConnectionGroup.Fields.GUID),
                                               schemaTC.TableName, schemaTC.Fn(Common.Schema.TerminalConnection.Fields.ConnectionGroupGUID), True))
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression(schemaTC.Fn(Common.Schema.TerminalConnection.Fields.TerminalGUID), "=",
                            terminalGuid, DbType.Guid)
        Dim ds As New DataSet
        db.FillDataset(ds, cb.BuildDbCommand, schemaCG.TableName)
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Checks each row marked Deleted before the base delete runs; one in-use connection throws and
    ''' the base delete never starts. GetChanges returns Nothing when no rows are deleted, hence the
    ''' guard.
    ''' </summary>
    Protected Overrides Sub DoDelete_FromDataset(p_ModelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_ModelState.HashTable("DataSet"), DataSet)
        Dim dt_deleted As DataTable = ds.Tables(0).GetChanges(DataRowState.Deleted)
        Dim db As New DAOHelper
        If dt_deleted IsNot Nothing Then
            Dim guidTerminalConnection As Guid
            For Each row As DataRow In dt_deleted.Rows
                ' Deleted rows expose only their Original version, so the GUID must be read from
                ' it.
                guidTerminalConnection = CType(row.Item("GUID", DataRowVersion.Original), Guid)
                DeleteTerminalMultiplesForTerminalConnection(guidTerminalConnection, db)
            Next
        End If
        MyBase.DoDelete_FromDataset(p_ModelState)
    End Sub

    ''' <summary>
    ''' Single-record path: the same in-use check runs with the caller's helper ahead of the base
    ''' delete.
    ''' </summary>
    Protected Overrides Sub DoDelete_Execute(deleteRecordGuid As Guid, daoHelper As DAOHelper, Optional ByVal transaction As System.Data.Common.DbTransaction = Nothing)
        DeleteTerminalMultiplesForTerminalConnection(deleteRecordGuid, daoHelper)
        MyBase.DoDelete_Execute(deleteRecordGuid, daoHelper, transaction)
    End Sub

    ''' <summary>
    ''' Deletes nothing itself: it finds the group and terminal of the terminal connection and
    ''' throws if TerminalAppearanceList still has rows for that pair.
    ''' </summary>
    Private Sub DeleteTerminalMultiplesForTerminalConnection(trnlConnectionGuid As Guid, daoHelper As DAOHelper)
        ' You cannot delete the TerminalConnection record if a TerminalConnectionPath 
        '   record exists that is attached to a terminalAppearance for the same terminal 
        '   and connection. (The user will be required to delete the TerminalConnectionPath 
        '   records first (which is done on the TerminalAppearance form)
        Dim Group_Guid As Guid = GetConnectionGroupGuidForTerminalConnection(trnlConnectionGuid, daoHelper)
        ' Two separate scalar lookups on the same TerminalConnection row give the group and
        ' terminal GUIDs.
        Dim Terminal_Guid As Guid = GetTerminalGuidForTerminalConnection(trnlConnectionGuid, daoHelper)

        Dim cb As New DAOHelper.DAOCommandBuilder(daoHelper)

        Dim ms_localTerminalConnectionPathList As New ModelState("TerminalConnectionPath.LIST.ByPath")
        ms_localTerminalConnectionPathList.HashTable.Add(Group_Guid, "GUID")

        Dim schemaTerminalAppearanceList As New View.TerminalAppearanceList
        ' Both conditions are ANDed, so only appearances for this exact terminal and connection
        ' group block the delete.
        Dim searchGroup As New Unique.Utilities.Search.Group(Search.SearchOperator.[And])
        Dim groupGuidField As String = schemaTerminalAppearanceList.Fn(View.TerminalAppearanceList.Fields.ConnectionGUID)
        searchGroup.AddItemToSearch(New Search.Item(groupGuidField, "=", Group_Guid, System.Data.DbType.Guid))
        ' add where Terminal_REF = terminal
        Dim terminalGuidField As String = schemaTerminalAppearanceList.Fn(View.TerminalAppearanceList.Fields.TerminalGUID)
        searchGroup.AddItemToSearch(New Search.Item(terminalGuidField, "=", Terminal_Guid, System.Data.DbType.Guid))
        ' RecordInUse gets the view name and the search group, so the existence test runs against
        ' TerminalAppearanceList.
        Dim recordsExist As Boolean = RecordInUse(daoHelper, schemaTerminalAppearanceList.ViewName, searchGroup)
        If recordsExist Then
            Throw New UniqueException("Before deleting a terminal connection, all multiples must first be deleted.")
        End If

    End Sub

    ''' <summary>
    ''' Reads ConnectionGroupGUID from the TerminalConnection row whose GUID column equals the
    ''' argument and casts the scalar to Guid.
    ''' </summary>
    Private Function GetConnectionGroupGuidForTerminalConnection(trnlConnectionGuid As Guid, daoHelper As DAOHelper) As Guid

        Dim schemaTerminalConnection As New Common.Schema.TerminalConnection
        Dim groupGuid As Object = ExecuteScalarByRecord(daoHelper,
                                            schemaTerminalConnection.TableName,
                                            schemaTerminalConnection.Fn(Common.Schema.TerminalConnection.Fields.ConnectionGroupGUID),
                                            trnlConnectionGuid, "GUID")
        Return CType(groupGuid, Guid)

    End Function

    ''' <summary>
    ''' Same lookup returning the TerminalGUID column; the local named groupGuid holds the terminal
    ''' GUID.
    ''' </summary>
    Private Function GetTerminalGuidForTerminalConnection(trnlConnectionGuid As Guid, daoHelper As DAOHelper) As Guid

        Dim schemaTerminalConnection As New Common.Schema.TerminalConnection
        Dim groupGuid As Object = ExecuteScalarByRecord(daoHelper,
                                            schemaTerminalConnection.TableName,
                                            schemaTerminalConnection.Fn(Common.Schema.TerminalConnection.Fields.TerminalGUID),
                                            trnlConnectionGuid, "GUID")
        Return CType(groupGuid, Guid)

    End Function

    ''' <summary>
    ''' First import step: the base insert-begin builds the blank dataset, then three Integer
    ''' columns are appended for the start path, end path and first binding post.
    ''' </summary>
    Private Sub DoInsertBeginImport(p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)
        ' Add columns for import from uploaded Excel file
        Dim schemaMultiple As New Common.Schema.ConnectionMultiple
        Dim schemaPath As New Common.Schema.ConnectionPath
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)
        With dt
            .Columns.Add(TerminalConnection.StartPathNumber, GetType(Integer))
            .Columns.Add(TerminalConnection.EndPathNumber, GetType(Integer))
            .Columns.Add(TerminalConnection.StartBindingPost, GetType(Integer))
        End With

    End Sub

    ''' <summary>
    ''' Second import step. The extra values and the terminal and group GUIDs are read from the
    ''' first row only, then the extra columns are dropped so DoInsert sees just the columns present
    ''' after the base insert-begin.
    ''' </summary>
    Private Sub DoInsertImport(p_modelState As ModelState)
        Dim schema As New Common.Schema.TerminalConnection
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)

        ' These nullable results decide, below, whether path creation runs and whether binding
        ' posts are set.
        Dim startPathNo As Integer? = ConvHelper.TryInteger(dt.Rows(0).Item(TerminalConnection.StartPathNumber))
        Dim endPathNo As Integer? = ConvHelper.TryInteger(dt.Rows(0).Item(TerminalConnection.EndPathNumber))
        Dim startBindingPostNo As Integer? = ConvHelper.TryInteger(dt.Rows(0).Item(TerminalConnection.StartBindingPost))
        Dim terminalGuid As Guid = GuidHelper.ObjectToGuid(dt.Rows(0).Item(schema.Fn(Common.Schema.TerminalConnection.Fields.TerminalGUID)))
        Dim connectionGuid As Guid = GuidHelper.ObjectToGuid(dt.Rows(0).Item(schema.Fn(Common.Schema.TerminalConnection.Fields.ConnectionGroupGUID)))

        With dt
            .Columns.Remove(TerminalConnection.StartPathNumber)
            .Columns.Remove(TerminalConnection.EndPathNumber)
            .Columns.Remove(TerminalConnection.StartBindingPost)
        End With
        Dim log As New StringBuilder
        ' A failed insert is logged as a warning instead of thrown, so path creation still runs.
        Try
            DoInsert(p_modelState)
        Catch ex As Exception
            With log
                .Append("Warning: Unable to create Terminal Connection record.")
                .Append(ControlChars.CrLf)
                .Append(ex)
                .Append(ControlChars.CrLf)
            End With
        End Try
        ' Paths are created only when both start and end numbers are present; the binding post may
        ' be absent.
        If startPathNo.HasValue AndAlso endPathNo.HasValue Then
            DoTerminalConnectionPathInsert(p_modelState, terminalGuid, connectionGuid, startPathNo.Value,
                                           endPathNo.Value, startBindingPostNo, log)
        End If
        ' Warnings and missing path numbers reach the caller through HashTable("ReturnMessage");
        ' nothing is set when the log is empty.
        If log.Length > 0 Then
            p_modelState.HashTable.Item("ReturnMessage") = log.ToString
        End If
    End Sub

    ''' <summary>
    ''' Creates one connection multiple row per path number from p_startPath to p_endPath inclusive
    ''' for the connection group and terminal, and collects numbers with no matching path into a
    ''' comma list for the log. Rows go into a template table from TerminalConnectionPath's
    ''' insert-begin and are sent back under its UPDATE key.
    ''' </summary>
    Private Sub DoTerminalConnectionPathInsert(p_modelState As ModelState, p_terminalGuid As Guid, p_connectionGuid As Guid,
                                               p_startPath As Integer, p_endPath As Integer, p_bindingPost As Integer?, log As StringBuilder)
        Dim notFound As New StringBuilder
        ' First Get an empty terminal connection path multiples dataset to use as a template for the inserts
        Dim ms_local As New ModelState("TerminalConnectionPath.INSERT.BEGIN")
        ' ProcessRequest leaves a DataSet in ms_local's HashTable whose first table supplies the
        ' column layout for new rows.
        TerminalConnectionPathDAO.ProcessRequest(ms_local, m_UserPrivs)
        Dim dt_Source As DataTable = (CType(ms_local.HashTable("DataSet"), DataSet)).Tables(0)

        ' The Using block disposes the path lookup command after the loop. If the start exceeds
        ' the end, the loop does not run and the UPDATE gets no new rows.
        Using CR As New Common.Helpers.DAOCore.Connection.ConnectionPathByGroupAndPathCommand
            For PathNo As Integer = p_startPath To p_endPath
                ' A Nothing result means the group has no path with this number; such numbers are
                ' listed, e.g. "6,9".
                Dim path As DTO.Table.ConnectionPath.DTOBasic = CR.TryLoadPath(p_connectionGuid, PathNo)
                If path Is Nothing Then
                    If notFound.Length > 0 Then
                        notFound.Append(",")
                    End If
                    notFound.Append(PathNo)
                Else
                    Dim dr As DataRow = dt_Source.NewRow
                    With dr
                        ' Each multiple gets a new GUID and links the loaded path's GUID and the
                        ' terminal.
                        .Item(SchemaTerminalConnectionPath.Fn(Common.Schema.ConnectionMultiple.Fields.GUID)) = Guid.NewGuid
                        .Item(SchemaTerminalConnectionPath.Fn(Common.Schema.ConnectionMultiple.Fields.REF_Connection)) = path.GUID
                        .Item(SchemaTerminalConnectionPath.Fn(Common.Schema.ConnectionMultiple.Fields.REF_Terminal)) = p_terminalGuid
                        ' Example: start path 5, end 8, binding post 100 gives posts 100, 101,
                        ' 102, 103. The offset follows the path number, so if path 6 is missing,
                        ' path 7 still gets 102.
                        If p_bindingPost IsNot Nothing Then
                            'This column is only completed on the first row and subsequently incremented each row.
                            'There's no correlation between the binding post and path number. 
                            .Item(SchemaTerminalConnectionPath.Fn(Common.Schema.ConnectionMultiple.Fields.BindingPost)) = p_bindingPost.Value + (PathNo - p_startPath)
                        End If
                    End With
                    dt_Source.Rows.Add(dr)
                End If
            Next
        End Using
        ' The same model state, now holding the added rows, is processed again under the UPDATE
        ' key.
        ms_local.ActionKey = "TerminalConnectionPath.UPDATE"
        TerminalConnectionPathDAO.ProcessRequest(ms_local, m_UserPrivs)
        ' The prefix is inserted at position 0 only when something was missing, e.g. "Path Numbers
        ' not found : 6,9".
        If notFound.Length > 0 Then
            notFound.Insert(0, "Path Numbers not found : ")
            log.Append(notFound)
        End If
    End Sub

    ''' <summary>
    ''' Created on first use by the property below and reused for every later import on this
    ''' instance.
    ''' </summary>
    Private m_TerminalConnectionPathDAO As TerminalConnectionPath

    Private ReadOnly Property TerminalConnectionPathDAO As TerminalConnectionPath
        Get
            If m_TerminalConnectionPathDAO Is Nothing Then
                m_TerminalConnectionPathDAO = New TerminalConnectionPath()
            End If
            Return m_TerminalConnectionPathDAO
        End Get
    End Property

    ''' <summary>
    ''' Used only for column names of new multiple rows via Fn; built once per instance on first
    ''' access.
    ''' </summary>
    Private m_schemaTerminalConnectionPath As Common.Schema.ConnectionMultiple

    Private ReadOnly Property SchemaTerminalConnectionPath As Common.Schema.ConnectionMultiple
        Get
            If m_schemaTerminalConnectionPath Is Nothing Then
                m_schemaTerminalConnectionPath = New Common.Schema.ConnectionMultiple
            End If
            Return m_schemaTerminalConnectionPath
        End Get
    End Property

End Class
