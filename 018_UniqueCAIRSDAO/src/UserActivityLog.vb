' Data access for the user activity log: it lists and selects log entries, rewrites stored model
' states in compressed form, and archives old entries to XML files before deleting them. A
' selected entry is enriched with its stored model state, which is deserialized and reshaped so
' each row carries a Row_State marker, plus the array of related record GUIDs. Archiving starts at
' Do_ArchiveLogRecords, which loads the system settings into the m_ fields before the day-based
' pass and the optional size-based pass run. The size pass compares an estimated byte total of the
' three log tables against the configured megabyte limit and archives one more day each time. Each
' archived batch is written as one XML file holding three tables, then the main log rows are
' deleted by GUID.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase.Binding.ADONet

''' <summary>
''' Inherits DAOBase, which receives its configuration from the shared Settings function.
''' </summary>
Public Class UserActivityLog
    Inherits Unique.CAIRS.DAO.DAOBase

#Region " Constants "
    ''' <summary>
    ''' Name of the extra string column added to each table of a logged model-state dataset; the
    ''' copy loops rely on it being appended after all source columns.
    ''' </summary>
    Const ROW_STATE_COLUMN As String = "Row_State"
#End Region

#Region " Fields "
    ''' <summary>
    ''' These fields are set only by GetAllFromSystemSetting; a setting absent from the table leaves
    ''' its field at the previous value, which for a new instance is Nothing, 0 or False.
    ''' </summary>
    Private m_LogPath As String
    Private m_MaxDBSize As Integer
    Private m_MaxDays As Integer
    Private m_MinDays As Integer
    Private m_DisableLogging As Boolean
#End Region

#Region " Ctor Methods "

    ''' <summary>
    ''' A shared function supplies the helper because instance members can't be called before
    ''' MyBase.New.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)

    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim SL As New DAOBase.DAOBaseHelper(New Unique.CAIRS.Common.Actions.UserActivityLog(), "Activity Log")
        With SL
            ' Newest entries first: the Activity_Date field name with DESC appended becomes the
            ' default ordering.
            .PrimarySortField = Unique.CAIRS.Common.Schema.UserActivityLog.Fields.Activity_Date.ToString() & " DESC"
            .Displays.List = "UserActivityLog.List"
            .Displays.InsertUpdate = "UserActivityLog.InsertUpdate"
        End With
        Return SL
    End Function

#End Region

#Region " DAO Methods "
    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        ' The base list runs first because it puts the DataSet under the "DataSet" key; the date
        ' column of its first table is then shown as a localized string. A null model state, a
        ' missing dataset or a dataset with no tables skips the formatting.
        MyBase.DoList(p_modelState)
        If p_modelState IsNot Nothing Then
            Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                Display.Properties.ColumnDataFormat(ds.Tables(0).Columns(Schema.UserActivityLog.Fields.Activity_Date.ToString())) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.LocalizedString
            End If
        End If
    End Sub
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' Only the compress key is handled here; every other action key falls back to the base
        ' handling.
        Select Case p_modelState.ActionKey
            Case "UserActivityLog.SELECT.COMPRESSMODELSTATE"
                Do_CleanUpUserLogModelState(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Walks every row of the model-state table: it loads each stored model state by its
    ''' RelatedRecord_GUID, passes it through CompressAndSerializeModelState and writes
    ''' NewModelState back to the same row, so the table is rewritten in place one record at a time.
    ''' </summary>
    Private Sub Do_CleanUpUserLogModelState(ByVal p_modelState As Utilities.ModelState)

        ' convert the modelstate saved in the backend to the new modelstate
        ' and update the records in DB

        Dim userLogModelState As New Schema.UserActivityLogModelState()
        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet, ddAdapter As Data.Common.DbDataAdapter
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection()
        Dim dsHelper As New DataSet
        Dim sActionKey As String = ""
        Dim dao As DAOHelper.DAOCommandBuilder

        dao = New DAOHelper.DAOCommandBuilder(dh)
        ' Only the GUID column is fetched here; the large model-state column is read row by row in
        ' DoLoadLoggedModelState.
        dao.AddRawSQLText("SELECT " & userLogModelState.Fn(Schema.UserActivityLogModelState.Fields.RelatedRecord_GUID))
        dao.AddRawSQLText(" FROM " & userLogModelState.TableName())
        ds = dh.DB.ExecuteDataSet(dao.BuildDbCommand(True))
        Dim dt As DataTable = ds.Tables(0)
        Dim cc_row As DataRow
        For Each cc_row In dt.Rows
            ' This placeholder is replaced, because DoLoadLoggedModelState takes it ByRef and
            ' assigns the deserialized state.
            Dim p_modelState_new As New ModelState("WorkOrder.SELECT")
            DoLoadLoggedModelState(cc_row(0), p_modelState_new, dh, dbConn, sActionKey)
            Dim cc As New CompressAndSerializeModelState(p_modelState_new)
            ' If a row can't be updated, DoUpdateLoggedModelState throws and ends the loop; rows
            ' processed before it keep their new value.
            DoUpdateLoggedModelState(cc_row(0), cc.NewModelState, dh, dbConn)
        Next

    End Sub

    ''' <summary>
    ''' Reads the serialized model state for one GUID with ExecuteScalar, which yields the first
    ''' column of the first matching row. It deserializes the bytes into p_ModelState and hands back
    ''' the action key through msActionKey.
    ''' </summary>
    Private Sub DoLoadLoggedModelState(ByVal LoggedModelStateRecordGUID As Guid, ByRef p_ModelState As Utilities.ModelState, ByVal daoHelper As DAOHelper, ByVal dbConnection As System.Data.Common.DbConnection, Optional ByRef msActionKey As String = "")
        ' this SQL will return only one LOB record
        Dim userLogModelState As New Schema.UserActivityLogModelState()
        Dim rawText As Byte()
        Dim s As New Serialize()
        Dim dao As DAOHelper.DAOCommandBuilder

        dao = New DAOHelper.DAOCommandBuilder(daoHelper)
        dao.AddRawSQLText("SELECT " & userLogModelState.Fn(Schema.UserActivityLogModelState.Fields.ModelState))
        dao.AddRawSQLText(" FROM " & userLogModelState.TableName())
        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(userLogModelState.Fn(Schema.UserActivityLogModelState.Fields.RelatedRecord_GUID), "=", LoggedModelStateRecordGUID, DbType.Guid)
        rawText = CType(daoHelper.DB.ExecuteScalar(dao.BuildDbCommand(True)), Byte())
        p_ModelState = s.DeserializeModelState(rawText)
        msActionKey = p_ModelState.ActionKey
    End Sub

    ''' <summary>
    ''' Serializes the model state to bytes and stores both the bytes and their length in the same
    ''' row; CalculateTableSize_GetTotalModStateBytes later sums that length column when estimating
    ''' the log size.
    ''' </summary>
    Private Sub DoUpdateLoggedModelState(ByVal relatedRecordGUID As Guid, ByVal p_modelState As Utilities.ModelState, ByVal daoHelper As DAOHelper, ByVal dbConnection As System.Data.Common.DbConnection)
        ' this SQL will update only one LOB record
        Dim userLogModelState As New Schema.UserActivityLogModelState()
        Dim rawText As Byte() = (New Serialize).SerializeBinary(p_modelState)
        Dim num As Int32 = rawText.Length
        Dim dao As DAOHelper.DAOCommandBuilder

        dao = New DAOHelper.DAOCommandBuilder(daoHelper)
        dao.AddRawSQLText("UPDATE " & userLogModelState.TableName())
        dao.AddRawSQLText(" SET ")
        dao.AddSQLExpression(userLogModelState.Fn(Schema.UserActivityLogModelState.Fields.ModelState), "=", rawText, DbType.Binary)
        dao.AddRawSQLText(",")
        dao.AddSQLExpression(userLogModelState.Fn(Schema.UserActivityLogModelState.Fields.ModelStateSize), "=", num, DbType.Int32)
        dao.AddRawSQLText(" WHERE ")
        dao.AddSQLExpression(userLogModelState.Fn(Schema.UserActivityLogModelState.Fields.RelatedRecord_GUID), "=", relatedRecordGUID, DbType.Guid)
        Dim sqlCom As Data.Common.DbCommand = dao.BuildDbCommand(True)
        ' Zero affected rows means no row carries this GUID, and that is reported as an exception
        ' rather than ignored.
        If daoHelper.DB.ExecuteNonQuery(sqlCom) = 0 Then
            Throw New Exception(" Error updating records in Table Name - UserActivityLogModelstate")
        End If
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        ' The base select runs first; the related model state and the GUID list are then added to
        ' the same model state.
        MyBase.DoSelect(p_modelState)
        DoSelect_GetRelatedData(p_modelState)
    End Sub

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Loads the model state logged with the selected entry, keyed by the entry's GUID, and stores
    ''' it under "Modelstate". It then prepares its tables for display and finally stores the
    ''' related record GUIDs under "RelatedGUID".
    ''' </summary>
    Private Sub DoSelect_GetRelatedData(ByVal p_modelState As Utilities.ModelState)
        Dim sh As New DisplayBuilderHelper

        'get modelstate related to a log entry
        Dim relatedDataGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim relatedData_dataset As DataSet = sh.BuildDisplayDataByUserPrivileges("UserActivityLogModelState.InsertUpdate", m_UserPrivs, relatedDataGuid, Schema.UserActivityLogModelState.Fields.RelatedRecord_GUID.ToString(), Nothing, Nothing, Nothing)
        Dim relatedData_ms As Utilities.ModelState = DoSelect_GetRelatedData_GetModelState(relatedData_dataset)
        p_modelState.HashTable.Add("Modelstate", relatedData_ms)

        ' Without a DataSet holding at least one table there is nothing to prepare, so the whole
        ' block is skipped.
        If relatedData_ms.HashTable.Contains("DataSet") AndAlso _
            CType(relatedData_ms.HashTable("DataSet"), DataSet).Tables.Count > 0 Then
            Dim ds As DataSet = CType(relatedData_ms.HashTable("DataSet"), DataSet)

            Dim tblName As String = ds.Tables(0).TableName
            Dim dataDefObj As Utilities.IClsDataDefinition

            ' edit the table content for user display only
            For Each dt As DataTable In ds.Tables
                If dt.TableName.Contains("DropDown_") Then
                    'This is an object array that contains DropDownPaths
                    Continue For
                End If
                ' Captions lose their underscores for display: a column named Activity_Date with
                ' no caption becomes Activity Date, and an existing caption is cleaned the same
                ' way.
                For Each dc As DataColumn In dt.Columns
                    If dc.Caption = String.Empty Then
                        dc.Caption = Replace(dc.ColumnName, "_", Space(1))
                    Else
                        dc.Caption = Replace(dc.Caption, "_", Space(1))
                    End If
                Next
            Next

            ' Create the dropdown tables for the non root level table which have dropdown fields on them only
            ' we get the root table name then we go thru the rest tables in the dataset
            ' any table with a drop down field on it needs a dropdown table
            Dim callDropDown As Boolean = False
            ' The test looks up tblName, the first table's name, on every pass, so callDropDown is
            ' True exactly when that name resolves to a data definition object; later tables don't
            ' change the result.
            For Each dtTmp As DataTable In ds.Tables
                dataDefObj = Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(tblName)
                If dataDefObj IsNot Nothing Then
                    callDropDown = True
                    Exit For
                End If
            Next

            If callDropDown Then
                ' Put all the dropdown tables in a list and remove them from the dataset
                Dim dropDownTables As New List(Of DataTable)
                ' Tables whose names start with the prefix DropDownTableName returns for an empty
                ' name are gathered first and removed afterwards, because removing from ds.Tables
                ' while enumerating it would break the For Each.
                For Each dt As DataTable In ds.Tables
                    If dt.TableName.StartsWith(DropDowns.DropDownTableName(String.Empty)) Then
                        dropDownTables.Add(dt)
                    End If
                Next
                For Each dt As DataTable In dropDownTables
                    ds.Tables.Remove(dt)
                Next

                ' get a dataset that contains the dropdown tables
                Dim dsDropDown As DataSet = ds.Clone

                ' We need to call the DropDown method for each data table (not child row but child)
                ' this function will create a dropdown table for each field in the form            
                ' It will add the dropdown table to the dataset
                For Each dt As DataTable In dsDropDown.Tables
                    ' if table does not have any dropdown fields we should not call dropdown function.
                    ' We also need to make sure that the table is not one of the dropdown tables
                    For Each dc As DataColumn In dt.Columns
                        ' The first dropdown column of a table triggers one BuildDropDown call for
                        ' that table, and Exit For then moves to the next table. If the table name
                        ' has no data definition, Continue For moves to the next column instead,
                        ' and the same lookup repeats for each further dropdown column.
                        If Display.Properties.ColumnIsDropdown(dc) Then
                            Dim dd As New DropDowns(ds, dt.TableName, m_UserPrivs, p_modelState)
                            dataDefObj = Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(dt.TableName)
                            If dataDefObj Is Nothing Then
                                Continue For
                            Else
                                dd.BuildDropDown(String.Empty, dataDefObj, Nothing, Nothing, p_modelState, Nothing, False)
                            End If
                            Exit For
                        End If
                    Next
                Next
            End If

        End If

        'get related record guid related to a log entry
        Dim relatedGUID_dataset As DataSet = sh.BuildDisplayDataByUserPrivileges("UserActivityLogRelatedGuid.InsertUpdate", m_UserPrivs, relatedDataGuid, Schema.UserActivityLogRelatedGUID.Fields.LogGUID.ToString(), Nothing, Nothing, Nothing)
        ' The result is an empty array when no related GUID rows exist, never Nothing.
        Dim relatedGUID As Guid() = DoSelect_GetRelatedGuid(relatedGUID_dataset)
        p_modelState.HashTable.Add("RelatedGUID", relatedGUID)

    End Sub

    ''' <summary>
    ''' Turns the first row of the model-state display data into a ModelState. Nothing, or a dataset
    ''' without tables, throws, and a table with no rows yields a new ModelState with an empty
    ''' action key. When a row exists, its DataSet entry is replaced by the copy with Row_State
    ''' rows.
    ''' </summary>
    Private Function DoSelect_GetRelatedData_GetModelState(ByVal p_dataset As DataSet) As Utilities.ModelState
        Dim s As New Serialize()
        Dim returnModelState As Utilities.ModelState

        If p_dataset IsNot Nothing Then
            If p_dataset.Tables.Count > 0 Then
                If p_dataset.Tables(0).Rows.Count > 0 Then
                    Dim rawText As Byte() = CType(p_dataset.Tables(0).Rows(0)(Schema.UserActivityLogModelState.Fields.ModelState.ToString()), Byte())
                    returnModelState = s.DeserializeModelState(rawText)
                    Dim ds As DataSet = returnModelState.HashTable("DataSet")
                    Dim newDs As DataSet = DoSelect_GetRelatedData_GetModelState_AddStateColumn(ds)
                    returnModelState.HashTable("DataSet") = newDs

                Else
                    returnModelState = New Utilities.ModelState(String.Empty)
                End If
            Else
                Throw New Exception("Dataset does not contain any table")
            End If
        Else
            Throw New Exception("Dataset is empty")
        End If

        Return returnModelState
    End Function
    ''' <summary>
    ''' Builds a copy of every table in which each source row becomes one row (Added, Unchanged or
    ''' Deleted) or two rows (Modified), with the row state written to Row_State. For example, a
    ''' table with one Modified row and one Added row gives three rows.
    ''' </summary>
    Private Function DoSelect_GetRelatedData_GetModelState_AddStateColumn(ByVal dataset As DataSet) As DataSet
        ' return a dataset that has an added Row_State column indicating the row state
        Dim newDs As New DataSet
        ' Constraints are disabled here and cleared per table because a Modified row yields two
        ' rows with the same key values, which a primary key or unique constraint would reject.
        newDs.EnforceConstraints = False
        If dataset IsNot Nothing Then
            For i As Integer = 0 To dataset.Tables.Count - 1
                ' Clone keeps the column order, so the source columns occupy indices 0 to
                ' Columns.Count - 1 and the appended Row_State column comes after them.
                Dim newTable As DataTable = dataset.Tables(i).Clone
                newTable.Constraints.Clear()
                Dim stateCol As New DataColumn(ROW_STATE_COLUMN)
                stateCol.DataType = GetType(String)
                newTable.Columns.Add(stateCol)
                For j As Integer = 0 To dataset.Tables(i).Rows.Count - 1
                    Dim row As DataRow = newTable.NewRow
                    If dataset.Tables(i).Rows(j).RowState = DataRowState.Deleted Then
                        ' Deleted rows are read through the Original version, since their current
                        ' values can't be read.
                        row = DoSelect_GetRelatedData_GetDeletedRow(newTable, dataset.Tables(i).Rows(j), dataset.Tables(i).Columns.Count)
                        newTable.Rows.Add(row)
                    ElseIf dataset.Tables(i).Rows(j).RowState = DataRowState.Modified Then
                        Dim rows(2) As DataRow
                        rows = DoSelect_GetRelatedData_GetModifiedRows(newTable, dataset.Tables(i).Rows(j), dataset.Tables(i).Columns.Count)
                        newTable.Rows.Add(rows(0))
                        newTable.Rows.Add(rows(1))
                    Else
                        ' Any other state, such as Added or Unchanged, is copied from the current
                        ' values.
                        row = DoSelect_GetRelatedData_GetAddedRow(newTable, dataset.Tables(i).Rows(j), dataset.Tables(i).Columns.Count)
                        newTable.Rows.Add(row)
                    End If
                Next
                newDs.Tables.Add(newTable)
            Next
        End If
        Return newDs
    End Function

    ''' <summary>
    ''' Copies the first p_colCount values from the original version of a deleted row and records
    ''' the row state; Row_State lies outside that index range and is set separately.
    ''' </summary>
    Private Function DoSelect_GetRelatedData_GetDeletedRow(ByVal p_newTable As DataTable, ByVal p_row As DataRow, ByVal p_colCount As Integer) As DataRow
        Dim row As DataRow = p_newTable.NewRow
        For i As Integer = 0 To p_colCount - 1
            row(i) = p_row(i, DataRowVersion.Original)
        Next
        row(ROW_STATE_COLUMN) = p_row.RowState
        Return row
    End Function
    ''' <summary>
    ''' Returns the before and after images of a modified row as two new rows, labelled Modified
    ''' Original Values and Modified Current Values in Row_State; only the first two slots of the
    ''' array are filled.
    ''' </summary>
    Private Function DoSelect_GetRelatedData_GetModifiedRows(ByVal p_newTable As DataTable, ByVal p_row As DataRow, ByVal p_colCount As Integer) As DataRow()
        Dim rows(2) As DataRow
        rows(0) = p_newTable.NewRow
        rows(1) = p_newTable.NewRow
        For i As Integer = 0 To p_colCount - 1
            rows(0)(i) = p_row(i, DataRowVersion.Original)
            rows(1)(i) = p_row(i, DataRowVersion.Current)
        Next
        rows(0)(ROW_STATE_COLUMN) = p_row.RowState.ToString & " Original Values"
        rows(1)(ROW_STATE_COLUMN) = p_row.RowState.ToString & " Current Values"
        Return rows
    End Function
    ''' <summary>
    ''' Copies the default, current values of a row that is neither deleted nor modified.
    ''' </summary>
    Private Function DoSelect_GetRelatedData_GetAddedRow(ByVal p_newTable As DataTable, ByVal p_row As DataRow, ByVal p_colCount As Integer) As DataRow
        Dim row As DataRow = p_newTable.NewRow
        For i As Integer = 0 To p_colCount - 1
            row(i) = p_row(i)
        Next
        row(ROW_STATE_COLUMN) = p_row.RowState
        Return row
    End Function
    ''' <summary>
    ''' Collects the RelatedGUID column of the first table into an array sized to its row count; a
    ''' Nothing dataset, a dataset with no tables or a table with no rows all return an empty array.
    ''' </summary>
    Private Function DoSelect_GetRelatedGuid(ByVal p_dataset As DataSet) As Guid()
        Dim relatedGuid As Guid() = New Guid() {}
        If p_dataset IsNot Nothing Then
            If p_dataset.Tables.Count > 0 Then
                If p_dataset.Tables(0).Rows.Count > 0 Then
                    ReDim relatedGuid(p_dataset.Tables(0).Rows.Count - 1)
                    For k As Integer = 0 To p_dataset.Tables(0).Rows.Count - 1
                        relatedGuid(k) = p_dataset.Tables(0).Rows(k)(Schema.UserActivityLogRelatedGUID.Fields.RelatedGUID.ToString())
                    Next
                End If
            End If
        End If
        Return relatedGuid
    End Function
#End Region

#Region " Log Archive and Delete Records Methods "
    ''' <summary>
    ''' Entry point for archiving, and the settings are re-read on every call. The day pass runs
    ''' only when MaxDays is positive and greater than MinDays, and the size pass runs only after it
    ''' and only when a size limit is set. For example, MaxDays 30 and MinDays 30 archive nothing.
    ''' </summary>
    Public Sub Do_ArchiveLogRecords()
        GetAllFromSystemSetting()
        'archive days passed max days
        If m_MaxDays > 0 And m_MaxDays > m_MinDays Then
            DoArchiveMaxDays()

            If m_MaxDBSize > 0 Then
                'archive days passed max size
                DoArchiveMaxSize()
            End If
        End If

    End Sub
    Private Sub DoArchiveMaxDays()
        DoArchiveDaysBefore(m_MaxDays)
    End Sub
    Private Sub DoArchiveMaxSize()
        ' Starts one day inside MaxDays, because DoArchiveMaxDays has already taken entries older
        ' than that, and moves the cutoff one day closer to now on each pass.
        Dim dayIndex As Integer = m_MaxDays - 1
        ' The limit is widened to Long before multiplying, so 4096 MB gives 4294967296 bytes
        ' instead of overflowing Integer. With MaxDays 30 and MinDays 7, the cutoffs tried run
        ' from 29 down to 8 days, stopping early once the estimate falls under the limit.
        Do While (GetSumOfThreeLogTables() > CLng(m_MaxDBSize) * 1024 * 1024) And (dayIndex > m_MinDays)
            DoArchiveDaysBefore(dayIndex)
            dayIndex = dayIndex - 1
        Loop

    End Sub

    ''' <summary>
    ''' Loads the entire named table into a new DataSet; Fill opens and closes the connection itself
    ''' because it is handed over closed.
    ''' </summary>
    Private Function ReturnDataSet(ByVal p_tblName As String) As DataSet

        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim ddAdapter As Data.Common.DbDataAdapter = dh.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection
        Dim sqlText As New DAOHelper.DAOCommandBuilder(dh)

        sqlText.AddRawSQLText("SELECT * FROM " & p_tblName)

        ddAdapter.SelectCommand = sqlText.BuildDbCommand(True)
        ddAdapter.SelectCommand.Connection = dbConn
        ddAdapter.Fill(ds)
        Return ds

    End Function

    ''' <summary>
    ''' Archives every log entry whose Activity_Date is earlier than p_days days before now. The
    ''' three log tables are loaded whole, and matching log rows and their related GUID and
    ''' model-state rows are copied into renamed schema clones. The clones are written as one XML
    ''' file, and then the copied log rows are deleted from the database.
    ''' </summary>
    Private Sub DoArchiveDaysBefore(ByVal p_days As Integer)
        ' log table name
        Dim LogTable As New Schema.UserActivityLog
        Dim logRelatedGuid As New Schema.UserActivityLogRelatedGUID()
        Dim logModeState As New Schema.UserActivityLogModelState
        Dim newLogTable As New DataTable
        Dim newLogRelGuid As New DataTable
        Dim newLogModState As New DataTable
        Dim LogTableDS As DataSet
        Dim logRelatedGUIDDS As DataSet
        Dim logModeStateDS As DataSet
        Dim DsTmpNewTable As New DataSet
        LogTableDS = ReturnDataSet(LogTable.TableName())
        logRelatedGUIDDS = ReturnDataSet(logRelatedGuid.TableName())
        logModeStateDS = ReturnDataSet(logModeState.TableName())

        ' Clone copies the schema only; the fixed names LogTbl, LogRel and LogMS become the table
        ' elements in the XML file.
        newLogTable = LogTableDS.Tables(0).Clone
        newLogTable.TableName = "LogTbl"

        newLogRelGuid = logRelatedGUIDDS.Tables(0).Clone()
        newLogRelGuid.TableName = "LogRel"

        newLogModState = logModeStateDS.Tables(0).Clone()
        newLogModState.TableName = "LogMS"

        ' process the tables for records with oder than p_days
        Dim row As DataRow
        For Each row In LogTableDS.Tables(0).Rows
            ' The cutoff is computed from Now for each row; with p_days 30, any entry older than
            ' 30 days is taken. Each taken entry's GUID then pulls its rows from the other two
            ' tables.
            If CDate(row(LogTable.Fn(Schema.UserActivityLog.Fields.Activity_Date))) < Now.AddDays(-p_days) Then
                Dim row1 As DataRow
                row1 = newLogTable.NewRow
                For Each col As DataColumn In newLogTable.Columns
                    row1(col.ColumnName) = row(col.ColumnName)
                Next
                newLogTable.Rows.Add(row1)
                FillCloneTable(logRelatedGUIDDS.Tables(0), newLogRelGuid, row(LogTable.Fn(Schema.UserActivityLog.Fields.GUID)), logRelatedGuid.Fn(Schema.UserActivityLogRelatedGUID.Fields.LogGUID))
                FillCloneTable(logModeStateDS.Tables(0), newLogModState, row(LogTable.Fn(Schema.UserActivityLog.Fields.GUID)), logModeState.Fn(Schema.UserActivityLogModelState.Fields.RelatedRecord_GUID))
            End If
        Next
        DsTmpNewTable.Tables.Add(newLogTable)
        DsTmpNewTable.Tables.Add(newLogRelGuid)
        DsTmpNewTable.Tables.Add(newLogModState)

        ' Write to disk
        Dim strGBPath As String
        ' An empty or whitespace path setting falls back to the built-in archive folder.
        If m_LogPath Is Nothing OrElse m_LogPath.Trim.Equals("") Then
            strGBPath = "C:/Unique/Settings/Archives"
        Else
            strGBPath = m_LogPath
        End If

        CreateDir(strGBPath)
        ' The file name is the current date and time in the culture's short date and long time
        ' form, with slashes, backslashes, colons and spaces removed.
        Dim strBaseName As String = strGBPath & "/" & MakeLegalFolderName(Now.ToShortDateString & Now.ToLongTimeString)
        Dim strFileName As String = strBaseName & ".xml"
        Dim fileIndex As Integer = 1
        ' When the name is already taken, suffixes _1, _2 and so on are tried in turn until a free
        ' name is found.
        Do While System.IO.File.Exists(strFileName)
            strFileName = strBaseName & "_" & fileIndex.ToString() & ".xml"
            fileIndex = fileIndex + 1
        Loop
        DsTmpNewTable.WriteXml(strFileName)

        'Need to delete the records ouside of here
        Do_DeleteLogRecordsFromList(newLogTable)

    End Sub


    ''' <summary>
    ''' Copies every row of p_OriTbl whose p_fldName equals p_GUID into p_CloneTbl, matching columns
    ''' by name, so the clone must have the same column names. The filter is a DataTable.Select
    ''' expression that compares the column with the GUID text in quotes.
    ''' </summary>
    Private Sub FillCloneTable(ByVal p_OriTbl As DataTable, ByVal p_CloneTbl As DataTable, ByVal p_GUID As Guid, ByVal p_fldName As String)
        Dim dr As DataRow
        Dim newRow As DataRow
        Dim str As String
        str = p_fldName & " = '" & p_GUID.ToString & "'"
        Dim drs As DataRow() = p_OriTbl.Select(str)

        For Each dr In drs
            newRow = p_CloneTbl.NewRow
            For Each col As DataColumn In p_OriTbl.Columns
                newRow(col.ColumnName) = dr(col.ColumnName)
            Next
            p_CloneTbl.Rows.Add(newRow)
        Next
    End Sub

    ''' <summary>
    ''' Strips path and time separators and spaces so date-time text can serve as a file name; other
    ''' characters pass through unchanged.
    ''' </summary>
    Private Function MakeLegalFolderName(ByVal str As String) As String
        str = str.Replace("/", "")
        str = str.Replace("\", "")
        str = str.Replace(":", "")
        str = str.Replace(" ", "")
        Return str
    End Function

    ''' <summary>
    ''' Byte total compared against the size limit: three per-table estimates from GetSizeOfTable
    ''' plus the summed ModelStateSize values that DoUpdateLoggedModelState stores for each
    ''' serialized model state.
    ''' </summary>
    Private Function GetSumOfThreeLogTables() As Long
        Dim LogTable As New Schema.UserActivityLog
        Dim logModeState As New Schema.UserActivityLogModelState
        Dim logRelatedGuid As New Schema.UserActivityLogRelatedGUID
        GetSumOfThreeLogTables = GetSizeOfTable(LogTable.TableName) + GetSizeOfTable(logModeState.TableName) + GetSizeOfTable(logRelatedGuid.TableName) + CalculateTableSize_GetTotalModStateBytes()
    End Function
    ''' <summary>
    ''' Reads the whole settings table and maps five known Setting_Name values onto the fields,
    ''' ignoring unknown names. A non-numeric value for any of the three numeric settings makes CInt
    ''' throw, while the logging switch falls back to False through TryBoolean.
    ''' </summary>
    Private Sub GetAllFromSystemSetting()
        Dim SysSettng As New Schema.SystemSettings

        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim ddAdapter As Data.Common.DbDataAdapter = dh.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection
        Dim sqlText As New DAOHelper.DAOCommandBuilder(dh)

        sqlText.AddRawSQLText("SELECT * FROM " & SysSettng.TableName())

        ddAdapter.SelectCommand = sqlText.BuildDbCommand(True)
        ddAdapter.SelectCommand.Connection = dbConn
        ddAdapter.Fill(ds)

        Dim dr As DataRow

        For Each dr In ds.Tables(0).Rows

            Select Case dr(SysSettng.Fn(Schema.SystemSettings.Fields.Setting_Name)).ToString()

                Case "Activity_Log_Directory_Path"
                    m_LogPath = dr(SysSettng.Fn(Schema.SystemSettings.Fields.Setting_Value)).ToString()
                Case "Max_Activity_Log_Size_MB"
                    m_MaxDBSize = CInt(dr(SysSettng.Fn(Schema.SystemSettings.Fields.Setting_Value)).ToString())
                Case "Max_Days_To_Keep_Activity_Log"
                    m_MaxDays = CInt(dr(SysSettng.Fn(Schema.SystemSettings.Fields.Setting_Value)).ToString())
                Case "Min_Days_To_Keep_Activity_Log"
                    m_MinDays = CInt(dr(SysSettng.Fn(Schema.SystemSettings.Fields.Setting_Value)).ToString())
                Case "Disable_All_Activity_Logging"
                    m_DisableLogging = ConvHelper.TryBoolean(dr(SysSettng.Fn(Schema.SystemSettings.Fields.Setting_Value)), False)
                Case Else
                    'Do nothing
            End Select

        Next

    End Sub

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Estimates a table's stored size in bytes from its row count and column layout, assuming
    ''' 8192-byte pages with 8096 bytes for rows. Worked case: a GUID, a DateTime, an Integer and
    ''' strings of length 50 and 200 give 140 fixed bytes, five columns and 200 as the largest
    ''' string. The null bitmap is 4, the variable size 2 + 2 + 200 = 204, the row size 352 and the
    ''' rows per page CInt(8096 / 354) = 23. 1000 rows then give 43 pages, or 352256 bytes.
    ''' </summary>
    Private Function GetSizeOfTable(ByVal tblName As String) As Long
        'Get Number of Rows in the log Table
        Dim numRowsLogTable As Long = CalculateTableSize_GetNumberOfRows(tblName)

        'Get the Number of Columns, data sizes, ect. needed to perform calculation

        ' GUIDColLength - holds the length of all GUIDs  note: GUIDs, Integers, and Dates are fixed length and are easy calculate
        ' Var_Length_Col - holds the value of the column with the max length var column
        ' num_Of_Var_Cols - holds the number of varriable length columns
        ' Max_Var_Size - holds the max length or width of the column with the max length
        ' num_Non_Null_cols - hold the number of cols (Null and Not Null)
        Dim GUIDColLength As Long = 0
        Dim Var_Length_Col As DataColumn
        Dim Max_Var_Size As Long = 0
        Dim num_Of_Var_Cols As Long = 0
        Dim num_Non_Null_cols As Long

        num_Non_Null_cols = CalculateTableSize_GetNumberOfCols(tblName, GUIDColLength, num_Of_Var_Cols, Max_Var_Size)

        'Derived Attributes

        'Null Bitmap*
        Dim CommonTableInfo_NullBitMap As Long = 0
        ' The division is floating point and CInt rounds halves to even: 5 columns give CInt(2 +
        ' 12 / 8) = CInt(3.5) = 4, and 9 columns give exactly 4.
        CommonTableInfo_NullBitMap = CInt(2 + (num_Non_Null_cols + 7) / 8)

        'Fixed Length Size
        Dim CommonTableInfo_FixedLengthSize As Long = GUIDColLength

        'Varible Length Size
        Dim CommonTableInfo_AvgVarSize As Long = 2 + (num_Of_Var_Cols * 1) + Max_Var_Size

        'Avg_row_size 
        Dim CommonTableInfo_AvgRowSize As Long = CommonTableInfo_FixedLengthSize + CommonTableInfo_AvgVarSize + CommonTableInfo_NullBitMap + 4

        'Number_rows_per_page
        Dim CommonTableInfo_NumRowsPerPage As Long = CInt(8096 / (CommonTableInfo_AvgRowSize + 2))

        'An allowance for free space for future update to existing rows
        Dim FreeSpaceAndFutureUpdates As Long = 0

        'Number_of_pages_Log_Table - Average page fullness should be set at 100% so we will not be taking the fudge factor for free space
        Dim numPagesLogTable As Long
        Try
            ' The quotient is converted to Long with rounding. A rows-per-page value of zero makes
            ' the Double result infinite, or NaN when there are also zero rows, and that
            ' conversion throws OverflowException, which is mapped to one page.
            numPagesLogTable = numRowsLogTable / (CommonTableInfo_NumRowsPerPage - FreeSpaceAndFutureUpdates)
        Catch ex As OverflowException
            numPagesLogTable = 1
        End Try

        'Space_required_by_Log_Table
        Dim reqLogTableBytes As Long = 8192 * numPagesLogTable
        Dim LogTableMB As Long = 0
        ' The page total is kept in bytes. For example, 20 pages give 8192 * 20 = 163840 bytes.
        LogTableMB = reqLogTableBytes


        GetSizeOfTable = LogTableMB

    End Function
    ''' <summary>
    ''' Sums ModelStateSize across the model-state table; SUM returns NULL on an empty table, which
    ''' leaves the result at 0. The value arrives through its string form and is converted to
    ''' Integer.
    ''' </summary>
    Private Function CalculateTableSize_GetTotalModStateBytes() As Integer
        Dim toalModStateSize As Integer = 0

        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim ncols As Integer = 0

        ' need SUM(len(ModelStateSize))

        Dim ddAdapter As Data.Common.DbDataAdapter = dh.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection
        Dim sqlText As New DAOHelper.DAOCommandBuilder(dh)
        Dim modStateSch As New Schema.UserActivityLogModelState()
        sqlText.AddRawSQLText("SELECT SUM(" & modStateSch.Fn(Schema.UserActivityLogModelState.Fields.ModelStateSize) & ")")
        sqlText.AddRawSQLText(" AS TotalModelStateSize ")
        sqlText.AddRawSQLText(" FROM ")
        sqlText.AddRawSQLText(modStateSch.TableName())

        ddAdapter.SelectCommand = sqlText.BuildDbCommand(True)
        ddAdapter.SelectCommand.Connection = dbConn
        ddAdapter.Fill(ds)
        If Not IsDBNull(ds.Tables(0).Rows(0)(0)) Then
            toalModStateSize = ds.Tables(0).Rows(0)(0).ToString()
        End If

        Return toalModStateSize
    End Function

    ''' <summary>
    ''' COUNT(*) returns one row even for an empty table, so Rows(0) exists; the count is converted
    ''' from its string form.
    ''' </summary>
    Private Function CalculateTableSize_GetNumberOfRows(ByVal tblName As String) As Integer
        Dim ds As New DataSet

        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim numRows As Integer = 0
        Dim ddAdapter As Data.Common.DbDataAdapter = dh.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection

        Dim sqlText As New DAOHelper.DAOCommandBuilder(dh)
        sqlText.AddRawSQLText("SELECT COUNT(*) AS Number_Of_Rows FROM " & tblName)

        ddAdapter.SelectCommand = sqlText.BuildDbCommand(True)
        ddAdapter.SelectCommand.Connection = dbConn
        ddAdapter.Fill(ds)
        numRows = ds.Tables(0).Rows(0)(0).ToString()

        Return numRows
    End Function

    ''' <summary>
    ''' Reads only the table's schema, since TOP(0) returns no rows and FillSchema with
    ''' SchemaType.Source keeps column MaxLength. It reports the layout through the ByRef arguments:
    ''' a fixed byte size, the count of string columns and the largest string MaxLength. Every
    ''' column, whatever its type, adds one to the returned count.
    ''' </summary>
    Private Function CalculateTableSize_GetNumberOfCols(ByVal tblName As String, ByRef GUIDColLength As Long, ByRef num_Of_Var_Cols As Long, ByRef Max_Var_Size As Long) As Long
        Dim num_Non_Null_cols As Integer = 0

        ' dataset to get schema for calculating value types
        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim ncols As Integer = 0
        Dim ddAdapter As Data.Common.DbDataAdapter = dh.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection
        Dim sqlText As New DAOHelper.DAOCommandBuilder(dh)
        sqlText.AddRawSQLText("SELECT TOP(0)* FROM " & tblName)
        ddAdapter.SelectCommand = sqlText.BuildDbCommand(True)
        ddAdapter.SelectCommand.Connection = dbConn
        ddAdapter.FillSchema(ds, SchemaType.Source, tblName)

        Dim Max_Var_Length_Col As DataColumn = New DataColumn
        ' Get the length of all the GUID columns
        For Each dc As DataColumn In ds.Tables(0).Columns

            ' Any GUID column sets the fixed size to 128 and the loop stops, so the value is the
            ' same for one GUID column or several.
            If dc.DataType.ToString() = GetType(Guid).ToString() Then
                GUIDColLength = 128
                Exit For
            End If

        Next

        ' Get column with the maxLength
        For Each dc As DataColumn In ds.Tables(0).Columns

            ' The first column that isn't a Guid, Integer or DateTime seeds the maximum; if there
            ' is none, the seed stays a fresh DataColumn and Max_Var_Size stays 0.
            If (dc.DataType.ToString() <> GetType(Guid).ToString()) And (dc.DataType.ToString() <> GetType(Integer).ToString()) And (dc.DataType.ToString() <> GetType(DateTime).ToString()) Then
                Max_Var_Length_Col = dc
                Max_Var_Size = Max_Var_Length_Col.MaxLength
                Exit For
            End If
        Next

        ' Get Var_Length_Size and the number of varible length columns
        For Each dc As DataColumn In ds.Tables(0).Columns

            ' get the fixed lengths of all the integers in the table
            If dc.DataType.ToString() = GetType(String).ToString() Then

                ' Both branches count the string column, but only a longer MaxLength replaces the
                ' tracked maximum, so an equal length keeps the earlier column.
                If dc.MaxLength > Max_Var_Length_Col.MaxLength Then
                    Max_Var_Length_Col = dc
                    Max_Var_Size = Max_Var_Length_Col.MaxLength
                    ' we need to count it as a varible length column
                    num_Of_Var_Cols = num_Of_Var_Cols + 1
                    num_Non_Null_cols = num_Non_Null_cols + 1
                Else
                    num_Of_Var_Cols = num_Of_Var_Cols + 1
                    num_Non_Null_cols = num_Non_Null_cols + 1
                End If

            ElseIf dc.DataType.ToString() = GetType(Integer).ToString() Then
                'Integer 4 bytes long
                GUIDColLength = GUIDColLength + 4
                num_Non_Null_cols = num_Non_Null_cols + 1
            ElseIf dc.DataType.ToString() = GetType(DateTime).ToString() Then
                'Date 8 bytes long
                GUIDColLength = GUIDColLength + 8
                num_Non_Null_cols = num_Non_Null_cols + 1
            Else
                'incase I fallout of the if conditions for Guid, Var, Int, Date
                num_Non_Null_cols = num_Non_Null_cols + 1

            End If

        Next
        Return num_Non_Null_cols
    End Function

    ''' <summary>
    ''' Opens one connection for all the deletes and disposes it in Finally, so it is released even
    ''' when a delete throws part way.
    ''' </summary>
    Private Sub Do_DeleteLogRecordsFromList(ByVal p_dt As DataTable)

        Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ddAdapter As Data.Common.DbDataAdapter = dh.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = dh.DB.CreateConnection
        dbConn.Open()
        Try
            DeleteNonRootWorkFlowField(p_dt, ddAdapter, dh, dbConn)
        Finally
            dbConn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Issues one parameterized DELETE per row of dt, keyed by the log GUID column, on the already
    ''' open connection; only the main log table is targeted.
    ''' </summary>
    Private Sub DeleteNonRootWorkFlowField(ByVal dt As DataTable, ByVal dbAdapter As Data.Common.DbDataAdapter, ByVal daoHelper As DAOHelper, ByVal dbConnection As System.Data.Common.DbConnection)

        ' Create the DAOCommandBuilder object needed to create the sql delete code
        ' Use the same DB command structure as the UserActivityLog object
        Dim sqlText As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim logTableInfo As Schema.UserActivityLog = New Schema.UserActivityLog()


        ' Generate the SQL command to create the sql command
        For Each row As DataRow In dt.Rows
            sqlText.AddRawSQLText("DELETE FROM " & logTableInfo.TableName() & " ")
            sqlText.AddRawSQLText("WHERE ")
            sqlText.AddSQLExpression(logTableInfo.Fn(Schema.UserActivityLog.Fields.GUID).ToString, "=", row(logTableInfo.Fn(Schema.UserActivityLog.Fields.GUID)), DbType.Guid)
            ' Use the planned changes to the DB to apply the changes to the dataset
            dbAdapter.DeleteCommand = sqlText.BuildDbCommand(True)
            dbAdapter.DeleteCommand.Connection = dbConnection

            dbAdapter.DeleteCommand.ExecuteNonQuery()
            ' Reset clears the builder so the next row's statement doesn't append to this one.
            sqlText.Reset()

        Next

    End Sub

    Private Sub CreateDir(ByVal path As String)
        Dim strTestDir As String = ""
        ' Any exception from Dir or MkDir, such as one raised when the folder already exists, is
        ' caught and ignored, so archiving goes on to write the file.
        Try
            strTestDir = Dir(path)
            If strTestDir IsNot Nothing Then
                MkDir(path)
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region
End Class
