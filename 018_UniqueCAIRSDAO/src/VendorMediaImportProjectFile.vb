' Imports vendor media files that have already been loaded into raw data rows, turning each row
' into either a call record or one-time billed assignment items, and answers the view's action
' keys for retrying, counting failures, rolling back and checking import state.
' Do_Import_All_VendorMediaFile picks every file that is ready to import and sets its status to
' Importing. Do_Process_Whole_RawDataRow then reads the template, builds the column mapping and
' pulls unprocessed raw rows in batches, splitting each row and sending it on by import type.
' Instance fields carry per-file state between these steps: the mapping array, filter history,
' call record buffer, counters and lookup caches. The steps for one file must therefore run in
' order on one instance. Raw rows that import are tagged with a batch GUID and deleted after their
' batch; failed rows stay marked as processed, with their error text, until a retry clears them.
Imports System.IO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search
Imports Unique.Framework
Imports Unique.Meta.Process
Imports Unique.CAIRS.Common.Extensions
Imports Unique.DataFile.CSV.Reader

Public Class VendorMediaImportProjectFile
    Inherits DAOBase
#Region "Constructor"
    Public Sub New()
        ' Settings is shared because it must run as the argument to the base constructor, before
        ' any instance field exists. As a side effect it also assigns the shared m_actionClass
        ' field.
        MyBase.New(Settings())
        ' Initialize runs after the base constructor, so the directory-number cache exists before
        ' any import method uses it.
        Initialize()
    End Sub
    'required initialization code once behind any constructor.
    Private Sub Initialize()
        ' The cache lives as long as this DAO instance. It is never cleared between files, so a
        ' directory number looked up while importing one file is reused for every later file on
        ' the same instance.
        BilledAssignmentGUIDDict = New Dictionary(Of String, Guid)
    End Sub

    ''' <summary>
    ''' Builds the base-class configuration: the action class, the display name, the source schema,
    ''' the insert/update display key and the list display. The parent GUID field is the project
    ''' group GUID, because files are stored under a project group.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.VendorMediaImportProjectFile
        Dim helper As New DAOBaseHelper(m_actionClass, "Vendor Media Import Project File")
        ' The cast to DisplayItemBase is what gives access to SchemaRef, so the parent key is the
        ' group GUID column as that schema names it, not a hard-coded name.
        helper.ParentGuidFieldName = DirectCast(m_actionClass.DisplayList, Display.Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectFile)).SchemaRef.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID)
        helper.SourceSchema = New Schema.VendorMediaImportProjectFile()
        helper.Displays.InsertUpdate = "VendorMediaImportProjectFile.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper
    End Function
#End Region

    ''' <summary>
    ''' Routes each custom action key sent by the view to its handler. Handlers read their inputs
    ''' from p_modelState.HashTable and write results back into it. Any key not listed here goes to
    ''' the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' Control flow based on key provided by the view
        Select Case p_modelState.ActionKey
            Case "VendorMediaImportProjectFile.UPDATE.ImportAllVendorMediaFile"
                Do_Import_All_VendorMediaFile(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.CountFailedRowInTheProject"
                Get_Count_FailedRow_In_The_Project(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.CountFailedRowInTheFile"
                Get_Count_FailedRow_In_The_File(p_modelState)
            Case "VendorMediaImportProjectFile.UPDATE.RetryFailedRowInProject"
                Do_UpdateStatusProjectToRetry(p_modelState)
            Case "VendorMediaImportProjectFile.UPDATE.RetryFailedRowInFile"
                Do_UpdateStatusFileToRetry(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.GetExcludeFilterTable"
                Get_Exclude_Filter_Table(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.FileHasEverBeenBilled"
                Do_HasEverBeenBilled(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.FileHasEverBeenImported"
                Does_Imported_Exist(p_modelState)
            Case "VendorMediaImportProjectFile.UPDATE.RollBackImportedFile"
                Do_RollBack(p_modelState)
            Case "VendorMediaImportProjectFile.INSERT.RunCESForVendorMediaImport"
                Do_RunCESForVendorMediaImport(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.DoesFileExistToImport"
                Is_FileExistToImport(p_modelState)
            Case "VendorMediaImportProjectFile.LIST.DoListImportedFileByDate"
                Do_ListImportedByDate(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
                'Add new case with logic to handle new ActionKey
        End Select
    End Sub    'ManageCustomActionKey

    ''' <summary>
    ''' Writes ReturnValue = True when any assigned equipment item or call record still points at
    ''' the file given by the FileGUID key.
    ''' </summary>
    Private Sub Does_Imported_Exist(ByVal p_modelstate As ModelState)
        Dim fileGUID As Guid
        fileGUID = GuidHelper.ObjectToGuid(p_modelstate.HashTable("FileGUID"))
        p_modelstate.HashTable.Add("ReturnValue", Count_HasEverBeenImported_File(fileGUID) > 0)
    End Sub

    ''' <summary>
    ''' Adds up two COUNT(*) queries. The first counts assigned-item list rows whose
    ''' VendorMediaImportPrjFileGUID equals the file. The second counts CallRecord table rows whose
    ''' import-file column (the instance field fldImpFileGUID) equals it. A result of 0 means
    ''' nothing from this file is stored in either place.
    ''' </summary>
    Private Function Count_HasEverBeenImported_File(ByVal fileGUID As Guid) As Integer
        'check on BillAss
        Dim countInBilledAssignment As Integer
        Dim countInCallRecord As Integer
        With New Schema.View.EquipmentServiceItemAssignedList
            Dim fldOrigImpFileCallRecordGUID As String = .Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID)
            Dim srchFile As New Group(SearchOperator.[AND])
            srchFile.AddItemToSearch(New Item(fldOrigImpFileCallRecordGUID, "=", fileGUID, DbType.Guid))
            ' ExecuteScalarBySearch runs COUNT(*) over the view with the search group as the WHERE
            ' clause. CInt converts the scalar count to an Integer.
            countInCallRecord = CInt(ExecuteScalarBySearch(New DAOHelper(), .ViewName, "COUNT(*)", srchFile, False, True))
        End With
        With New Schema.CallRecord
            Dim srchFile As New Group(SearchOperator.[AND])
            srchFile.AddItemToSearch(New Item(fldImpFileGUID, "=", fileGUID, DbType.Guid))
            ' The same count, here against the CallRecord table name and not a view.
            countInBilledAssignment = CInt(ExecuteScalarBySearch(New DAOHelper(), .TableName, "COUNT(*)", srchFile, False, True))
        End With
        Return countInBilledAssignment + countInCallRecord
    End Function

#Region "Properties"
#Region "Template Members"
    ''' <summary>
    ''' Shared because Settings, which is shared, must assign it before the instance exists. All
    ''' instances therefore see the last action class created.
    ''' </summary>
    Private Shared m_actionClass As Actions.VendorMediaImportProjectFile
    ''' <summary>
    ''' The name of the template's default call type. Decide_MediaImportType fills it, and
    ''' Process_Each_RawDataRow_CallRecord applies it to rows whose mapped call type came out blank.
    ''' </summary>
    Private default_CallType As String
    ''' <summary>
    ''' Buffer of call record rows for the current batch. It is built from the CallRecord schema
    ''' with read-only columns removed, bulk-copied after each batch and then replaced by a fresh
    ''' empty table.
    ''' </summary>
    Private dCallRecordTable As DataTable
    ''' <summary>
    ''' Per-file counters, reset at the start of Do_Process_Whole_RawDataRow and written to the file
    ''' row by Update_ImportCountAndCost at the end.
    ''' </summary>
    Private m_NumberOfImported As Integer
    Private m_NumberOfImportFail As Integer
    Private m_TotalCostImported As Double
    Private maskHelper As New Framework.DataMask.MaskDropdown
    ''' <summary>
    ''' Column index in the raw row that holds the call time, or -1 when the template maps no call
    ''' time column. When it is set, the call date handler appends that column's value to the call
    ''' date.
    ''' </summary>
    Private m_newCallTimeIndex As Integer = -1
    ''' <summary>
    ''' Mask items for the call time column, parsed once per file in CreateCallTypeMap so they are
    ''' not parsed again for each row.
    ''' </summary>
    Private m_maskCallTime As List(Of Framework.DataMask.MaskDropdown.MaskItem)

    ' Nested Schema class for accessing fields and tablename 
    'This is a peer of the VendorMediaImportProjectFile
    Private schTmpList As New View.VendorMediaImportTemplateList
    ''' <summary>
    ''' Field names from the template list view, used by the exclude and alternate-mapping filters.
    ''' Each row of that view holds a column index, a search type, a value and an optional end
    ''' value.
    ''' </summary>
    Private fldTmpListGUID As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.GUID)
    Private fldTmpListOrder As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Order_Of_Execution)
    Private fldTmpListExclude As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Exclude_Matches)
    Private fldTmpColIndex As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Import_Column_Index)
    Private fldTmpSrchType As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Search_Type)
    Private fldTmpValue As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Value)
    Private fldTmpEndValue As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.End_Value)
    Private fldTmpFiltGUID As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Row_FilterGUID)
    Private fldAltColIndex As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.AltMap_Column_Index)
    Private fldAltRelateCol As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.AltMap_CAIRS_Related_Column_Name)
    Private fldAltBillCost As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.BillableCostTypeGUID)
    Private fldAltBillable As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.BillableItemGUID)
    Private fldAltMask As String = schTmpList.Fn(View.VendorMediaImportTemplateList.Fields.Mask)

    ' Nested CallRecord class for accessing fields and tablename 
    Private schCallRecord As New Schema.CallRecord
    Private fldImpPrjGUID As String = schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportProjectGUID)
    Private fldImpGrpGUID As String = schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjGroupGUID)
    Private fldImpFileGUID As String = schCallRecord.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID)
    Private fldCellPhoneImp As String = schCallRecord.Fn(Schema.CallRecord.Fields.Cell_Phone_Imported)
    Private fldCallType As String = schCallRecord.Fn(Schema.CallRecord.Fields.Call_Type)
    Private fldCallDate As String = schCallRecord.Fn(Schema.CallRecord.Fields.Call_Date)
    ''' <summary>
    ''' Built from the list view's enum name with ToString, not through Fn, and compared as text to
    ''' the Related_Column_Name values stored on template columns.
    ''' </summary>
    Private fldCallTime As String = View.CallRecordList.Fields.Call_Time.ToString
    Private fldCallCost As String = schCallRecord.Fn(Schema.CallRecord.Fields.Cost)
    Private fldCallDura As String = schCallRecord.Fn(Schema.CallRecord.Fields.Duration)
    Private m_fldCallExtension As String = schCallRecord.Fn(Schema.CallRecord.Fields.Extension)
    Private schTypeMapping As New Schema.VendorMediaImportTemplateCallType
    Private fldImpCallType As String = schTypeMapping.Fn(Schema.VendorMediaImportTemplateCallType.Fields.Imported_Call_Type)
    Private fldCallTypeGUID As String = schTypeMapping.Fn(Schema.VendorMediaImportTemplateCallType.Fields.CallTypeGUID)

    ' Nested NumberPlanListing 
    Private schListing As New Schema.NumberPlanListing
    Private Dir_Number As String = schListing.Fn(Schema.NumberPlanListing.Fields.Directory_Number)

    ' Nested EquipmentService for billable cost table  
    Private schBillable As New Schema.EquipmentServiceMain
    Private fldEquipName As String = schBillable.Fn(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name)
    Private fldVendEquipName As String = schBillable.Fn(Schema.EquipmentServiceMain.Fields.Vendor_Equipment_Name)
    ''' <summary>
    ''' Same value as fldVendEquipName. The variable equipment import compares related column names
    ''' against it.
    ''' </summary>
    Private Vendor_Equip_Name As String = fldVendEquipName
    Private OneTime_Cost As String = schBillable.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost)

    ' Nested VendorMediaImportProjectFile class for accessing fields and tablename 
    Private schPrjFile As New Schema.VendorMediaImportProjectFile
    Private fldFileGUID As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID)
    Private fldGrpGUID As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID)
    Private fldFileStatus As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Status)
    Private fldImportDate As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Import_Date)
    Private fldFileCost As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Total_Cost)
    Private fldImpCnt As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Record_Import_Count)
    Private fldFailCnt As String = schPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Import_Fail_Count)

    ' Nested VendorMediaImportProjectGroup class for accessing fields and tablename 
    Private schPrjGroup As New Schema.VendorMediaImportProjectGroup
    Private fldGrpTmpGUID As String = schPrjGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportTemplateGUID)
    Private fldGrpPrjGUID As String = schPrjGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID)

    ' Nested VendorMediaImportTemplate for media and import type 
    Private schMediaTemplate As New Schema.VendorMediaImportTemplate
    Private fldTempGUID As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.GUID)
    Private fldTempMediaType As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Media_Type)
    Private fldTempDelimGUID As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.DelimiterGUID)
    Private fldTempColCount As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.File_Column_Count)
    Private fldTempHasHeader As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.File_Has_Header)
    Private fldTempImportType As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Import_Type)
    Private fldTempDefCallTypeGUID As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.DefaultCallTypeGUID)
    Private fldTempCellPhoneImport As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Cell_Phone_Import)
    Private fldTempFixedWdStr As String = schMediaTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.Fixed_Width_String)

    ' Nested VendorMediaImportProjectFileRawDataRow class for accessing fields and tablename 
    Private schRawDataRow As New Schema.VendorMediaImportProjectFileRawDataRow
    Private fldRawGUID As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.GUID)
    Private fldRawRowNum As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Number)
    Private fldRawRowData As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Data)
    Private fldRawProcessed As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Import_Processed)
    Private fldRawImportGUID As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Import_Group_GUID)
    Private fldRawFileGUID As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportProjectFileGUID)
    Private fldFailedStatus As String = schRawDataRow.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Failed_Status)

    ' Nested VendorMediaImportTemplateColumn class for accessing fields and tablename 
    Private schTmpColumn As New Schema.VendorMediaImportTemplateColumn
    Private fldColIndex As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Import_Column_Index)
    Private fldRelColName As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Related_Column_Name)
    Private fldImpColName As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Import_Column_Name)
    Private fldBCostType As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceTypeGUID)
    Private fldBillCost As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceMainGUID)
    Private fldBillItem As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceItemGUID)
    Private fldMask As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.Mask)
    Private fldTempColGUID As String = schTmpColumn.Fn(Schema.VendorMediaImportTemplateColumn.Fields.VendorMediaImportTemplateGUID)

    ''' <summary>
    ''' Keys are directory numbers or circuit strings from the import rows; values are the billed
    ''' assignment GUIDs that GetBilledAssnGuid resolved for them.
    ''' </summary>
    Private BilledAssignmentGUIDDict As Dictionary(Of String, Guid)

    'Share the helper class to prevent the same query is run multiple times
    Private m_directoryNumberTranslator As Helpers.DAOCore.VendorMediaImport.BO.DirectoryNumberTranslator

#End Region    '"Template Members"


#End Region    'Properties

#Region "Methods"

#Region "Delete"
#End Region    'Delete

#Region "Get"
#End Region    ' Get

#Region "Insert"


#End Region    'Insert

#Region "Update"

    ' User clicks "Import" button on the bottom of the VendorMediaImportProjectFile.LIST view
    Public Sub Do_Import_All_VendorMediaFile(ByVal p_modelState As ModelState)

        ' Only files whose status byte equals Ready_To_Import are selected. Files that are
        ' importing, completed, failed or rolled back are left alone.
        Dim srch As New Group(SearchOperator.[AND])
        srch.AddItemToSearch(New Item(fldFileStatus, "=", DTO.Table.VendorMediaImportProjectFile.Status.Ready_To_Import, DbType.Byte))
        Dim dTable As DataTable
        ' Ordering by group GUID imports files of the same project group one after another.
        dTable = DoSelectWithoutDisplay(schPrjFile.TableName, srch, False, " ORDER BY " + fldGrpGUID, 0, "*", Nothing, False, True)

        ' The log helper is disposed when the loop ends, including when an import throws. An
        ' exception leaves the current file in the Importing state and stops the remaining files.
        Using progressHelper As New Helpers.DAOCore.Log.ServiceLogHelper(p_modelState)
            Dim importCount As Integer = 0
            Dim totalImportCount As Integer = dTable.Rows.Count
            For Each dRow As DataRow In dTable.Rows
                ' Lets the service pause or shut down between files, never in the middle of one.
                DbPause.CheckPauseOrShutdown()
                importCount += 1
                progressHelper.UpdateMessage("Importing " & EndingsForNumbers.ordinal(importCount) & " file of " & totalImportCount & " file" & EndingsForNumbers.plurals(totalImportCount), DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
                ' The whole data row is passed on; the import reads the file GUID and group GUID
                ' columns from it.
                Do_Import_Individual_VendorMediaFile(dRow, progressHelper)
            Next
        End Using
    End Sub

    Private Sub Do_UpdateStatusProjectToRetry(ByVal p_modelState As ModelState)
        ' check which file status is Fail(can be variable from custom schedule table) in every project file
        ' update the status to ScheduleReady and it's corresponding VendorMediaImportProjectFileRawDataRow.Processed field( which is marked as true stands for it is imported already) to NULL
        ' then it is possible for the Media Import manager to resync again to change the imported process type to SchedulePreReq and collapse the current schedule type.  
        Dim prjGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        With New View.VendorMediaImportProjectFileList
            Dim fldPrjGUID As String = .Fn(View.VendorMediaImportProjectFileList.Fields.ProjectGUID)
            Dim fldFileGUID As String = .Fn(View.VendorMediaImportProjectFileList.Fields.ProjectGUID)
            Dim Retry_File As Guid
            Using dbHelper As New DAOHelper
                Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
                ' Selects the distinct values of the column that .Fn returns for the ProjectGUID
                ' field, filtered to the given project. Each value is then treated as a file GUID.
                builder.AddRawSQLText("Select DISTINCT " & fldFileGUID)
                builder.AddRawSQLText(" FROM " & .ViewName)
                builder.AddNoLock()
                builder.AddRawSQLText(" WHERE ")
                builder.AddSQLExpression(fldPrjGUID, "=", prjGUID, DbType.Guid)
                Using dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
                    ' The extended timeout is used because the view may be large.
                    dbCommand.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
                    Using cConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
                        cConn.Open()
                        dbCommand.Connection = cConn
                        ' The reader keeps its own connection open while UpdateFileStatus and
                        ' UpdateRowStatus run. Each of those builds its own DAOHelper command, so
                        ' no second command runs on this reader's connection.
                        Using dReader As System.Data.Common.DbDataReader = dbCommand.ExecuteReader
                            Dim ordinal As Integer = dReader.GetOrdinal(fldFileGUID)
                            While dReader.Read
                                Retry_File = dReader.GetGuid(ordinal)
                                ' A count of zero skips the value, so a project with no failed
                                ' rows is left unchanged.
                                If ReturnCountSQLQryFailedFile(Retry_File) > 0 Then
                                    UpdateFileStatus(Retry_File)
                                    UpdateRowStatus(Retry_File)
                                End If
                            End While
                        End Using
                    End Using
                End Using
            End Using
        End With
    End Sub

    Private Sub Do_UpdateStatusFileToRetry(ByVal p_modelState As ModelState)
        ' The view sends the file GUID under the ProjectGUID key. The file's status is reset
        ' before its rows, matching the project-level retry.
        Dim fileGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        UpdateFileStatus(fileGUID)
        UpdateRowStatus(fileGUID)
    End Sub
    ''' <summary>
    ''' The same two-step retry for callers that already hold a file GUID.
    ''' </summary>
    Private Sub Do_UpdateStatusFileToRetry(ByVal fileGUID As Guid)
        UpdateFileStatus(fileGUID)
        UpdateRowStatus(fileGUID)
    End Sub
    ''' <summary>
    ''' Puts the file back to Ready_To_Import, so Do_Import_All_VendorMediaFile picks it up again on
    ''' the next run. The status byte is written as literal SQL text, not as a parameter.
    ''' </summary>
    Private Sub UpdateFileStatus(ByVal p_fileGUID As Guid)
        Dim status As DTO.Table.VendorMediaImportProjectFile.Status = DTO.Table.VendorMediaImportProjectFile.Status.Ready_To_Import
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schPrjFile.TableName & " SET ")
        builder.AddRawSQLText(fldFileStatus & " = " & CByte(status))
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldFileGUID, "=", p_fileGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbCommand.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub

    ''' <summary>
    ''' Clears Import_Processed and Failed_Status only for rows of the file where Import_Processed
    ''' is True. ReturnTopSQLQry selects rows whose Import_Processed IS NULL, so these rows are
    ''' offered for import again. Header and excluded rows carry 0, not True, and stay skipped. Rows
    ''' that imported successfully were already deleted.
    ''' </summary>
    Private Sub UpdateRowStatus(ByVal p_fileGUID As Guid)
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schRawDataRow.TableName & " SET ")
        builder.AddRawSQLText(fldRawProcessed & " = NULL")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(fldFailedStatus & " = NULL")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldRawFileGUID, "=", p_fileGUID, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(fldRawProcessed, "=", True, DbType.Boolean)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbCommand.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        dbHelper.DB.ExecuteNonQuery(dbCommand)


    End Sub
    ''' <summary>
    ''' Counts failed rows in a project with ReturnCountSQLQryFailedProject and stores the count
    ''' under HowMany.
    ''' </summary>
    Private Sub Get_Count_FailedRow_In_The_Project(ByVal p_modelState As ModelState)
        Dim prjGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        p_modelState.HashTable.Add("HowMany", ReturnCountSQLQryFailedProject(prjGUID))
    End Sub

    ''' <summary>
    ''' The GUID under the ProjectGUID key is passed on as the file GUID, and the count is stored
    ''' under HowMany.
    ''' </summary>
    Private Sub Get_Count_FailedRow_In_The_File(ByVal p_modelState As ModelState)
        Dim prjGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        p_modelState.HashTable.Add("HowMany", ReturnCountSQLQryFailedFile(prjGUID))
    End Sub

    ''' <summary>
    ''' Moves one file through its status states: Importing first, then Completed if Do_Import
    ''' returns True or Failed if it returns False. If Do_Import throws, neither final status is
    ''' written.
    ''' </summary>
    Private Sub Do_Import_Individual_VendorMediaFile(ByVal dRow As DataRow, ByVal progressHelper As Helpers.DAOCore.Log.ServiceLogHelper)
        ' Update the Status of the Result Dictionary File GUID to "2 for VMIStatus.Ready " to "3 for VMIStatus.InProgress " before it attempts importing each row of data
        Dim fileGUID As Guid = GuidHelper.ObjectToGuid(dRow(fldFileGUID))
        Dim prjGrpGUID As Guid = GuidHelper.ObjectToGuid(dRow(fldGrpGUID))
        Update_FileStatus(fileGUID, DTO.Table.VendorMediaImportProjectFile.Status.Importing)
        'Attempt importing each row of data
        If Do_Import(fileGUID, prjGrpGUID, progressHelper) Then
            ' Update the Status of Result Dictionary File GUID to "4 for VMIStatus.Imported "  if the imported is successful
            Update_FileStatus(fileGUID, DTO.Table.VendorMediaImportProjectFile.Status.Completed)
        Else
            ' Update the Status of Result Dictionary File GUID to "5 for VMIStatus.ImportFailed "  if the imported is failed
            Update_FileStatus(fileGUID, DTO.Table.VendorMediaImportProjectFile.Status.Failed)
        End If

    End Sub

    ''' <summary>
    ''' A new directory-number translator is created for each file, so its lookups are shared by
    ''' every row of that file and disposed with it.
    ''' </summary>
    Private Function Do_Import(ByVal p_fileGUID As Guid, ByVal p_groupGUID As Guid, ByVal progressHelper As Helpers.DAOCore.Log.ServiceLogHelper) As Boolean
        m_directoryNumberTranslator = New Helpers.DAOCore.VendorMediaImport.BO.DirectoryNumberTranslator()

        Try
            Dim itm As New Item("GUID", "=", p_groupGUID, DbType.Guid)
            ' The group row supplies the template GUID and the project GUID. Rows(0) throws if the
            ' group no longer exists.
            Dim tmpPrjGroupTable As DataTable = DoSelectWithoutDisplay(schPrjGroup.TableName, itm, True)
            Dim tmpGUID As Guid = GuidHelper.ObjectToGuid(tmpPrjGroupTable.Rows(0)(fldGrpTmpGUID))
            Dim prjGUID As Guid = GuidHelper.ObjectToGuid(tmpPrjGroupTable.Rows(0)(fldGrpPrjGUID))

            ' 1) ""VendorMediaImportProjectGroupRawData" selects Current TMPGUID then build an Array of array of ImportCOL  Index.
            Dim prjTemplate As New Schema.VendorMediaImportTemplate
            Dim iSearchTempGUID As New Item("GUID", "=", tmpGUID, DbType.Guid)
            ' The template row holds the media type, delimiter, column count, header flag and
            ' import type used by the row processing.
            Dim tmpDTable As DataTable = DoSelectWithoutDisplay(prjTemplate.TableName, iSearchTempGUID, True)

            ' True or False from here decides whether the file ends Completed or Failed.
            Return Do_Process_Whole_RawDataRow(p_fileGUID, p_groupGUID, tmpDTable.Rows(0), tmpGUID, prjGUID, progressHelper)

        Finally
            ' The Finally disposes the translator even when the import throws, and clears the
            ' field so no later file reuses a disposed object.
            ObjectHelper.DisposeExistingObject(m_directoryNumberTranslator)
            m_directoryNumberTranslator = Nothing
        End Try

    End Function
    ''' <summary>
    ''' The imported count and total cost are added to the values already stored; the fail count is
    ''' replaced. For example, a stored count of 100 and a run importing 20 rows gives 120, while a
    ''' run with 3 failures sets the fail count to exactly 3. The numbers are written into the SQL
    ''' text, so the cost appears in its default string form.
    ''' </summary>
    Private Sub Update_ImportCountAndCost(ByVal p_PrjFileGUID As Guid, ByVal importCount As Integer, ByVal importFailCount As Integer, ByVal totalCost As Double)
        Dim dbHelper As New DAOHelper
        ' Update "ImportCount" + Nbr of Successful Imported row/Total file costs/ and "FailCount" of the file GUID Status "4 = VMIStatus.Imported or 5 IMportFail "
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schPrjFile.TableName & " SET ")
        builder.AddRawSQLText(fldImpCnt & " = " & fldImpCnt & " + " & importCount & ", ")
        builder.AddRawSQLText(fldFileCost & " = " & fldFileCost & " + " & totalCost & ", ")
        builder.AddRawSQLText(fldFailCnt & " = " & importFailCount)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldFileGUID, "=", p_PrjFileGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(dbCommand)

    End Sub
    ''' <summary>
    ''' Returns the Row_Data of every failed row in the project as a DataSet. It filters the
    ''' raw-data list view on its ProjectGUID column and on FailedStatus = True.
    ''' </summary>
    Private Function ReturnSQLQryFailedProject(ByVal p_prjGUID As Guid) As System.Data.DataSet

        ' This Function is counting how many row is not processed in the project , so it is looking for FielsGUID in "Table of VendorMediaImportProjectFileRawDataRow"
        ' which is link to    ""GUID" of table "VendorMediaImportProjectFile"" 
        ' . Then, it needs to count how many row in the project is not imported 'per file in the "VendorMediaImportProjectFileRawDataRow" table, should count how many "ImporFailed(5)" in the 'list from "VendorMediaImportProjectFile" table of the selected project
        Dim dbHelper As New DAOHelper

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        With New View.VendorMediaImportProjectFileRawDataList()
            Dim fldRowData As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.Row_Data)
            Dim fldprjGUID As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.ProjectGUID)
            Dim fldFailStatus As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.FailedStatus)
            builder.AddRawSQLText("Select " & fldRowData)
            builder.AddRawSQLText(" FROM " & .ViewName)
            builder.AddNoLock()
            builder.AddRawSQLText(" WHERE ")
            builder.AddSQLExpression(fldprjGUID, "= ", p_prjGUID, DbType.Guid)
            builder.AddRawSQLText(" AND ")
            builder.AddSQLExpression(fldFailStatus, "=", True, DbType.Boolean)

            Dim dbcommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
            dbcommand.CommandTimeout = Unique.CAIRS.DAO.DisplayBuilder.CommandTimeoutExtended
            Dim dsRowData As System.Data.DataSet = dbHelper.DB.ExecuteDataSet(dbcommand)
            Return dsRowData
        End With

    End Function

    ''' <summary>
    ''' The count form of ReturnSQLQryFailedProject. It uses the same view and the same two
    ''' conditions and returns COUNT(*) as an Integer.
    ''' </summary>
    Private Function ReturnCountSQLQryFailedProject(ByVal p_prjGUID As Guid) As Integer

        ' This Function is counting how many row is not processed in the project , so it is looking for FielsGUID in "Table of VendorMediaImportProjectFileRawDataRow"
        ' which is link to    ""GUID" of table "VendorMediaImportProjectFile"" 
        ' . Then, it needs to count how many row in the project is not imported 'per file in the "VendorMediaImportProjectFileRawDataRow" table, should count how many "ImporFailed(5)" in the 'list from "VendorMediaImportProjectFile" table of the selected project
        Dim dbHelper As New DAOHelper

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        With New View.VendorMediaImportProjectFileRawDataList
            Dim fldRowData As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.Row_Data)
            Dim fldprjGUID As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.ProjectGUID)
            Dim fldFailStatus As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.FailedStatus)
            builder.AddRawSQLText("Select Count(*)")
            builder.AddRawSQLText(" FROM " & .ViewName)
            builder.AddNoLock()
            builder.AddRawSQLText(" WHERE ")
            builder.AddSQLExpression(fldprjGUID, "= ", p_prjGUID, DbType.Guid)
            builder.AddRawSQLText(" AND ")
            builder.AddSQLExpression(fldFailStatus, "=", True, DbType.Boolean)

            Return CInt(dbHelper.DB.ExecuteScalar(builder.BuildDbCommand(True)))
        End With

    End Function

    ''' <summary>
    ''' Returns the Row_Data of failed rows. The filter column is the one .Fn returns for the view's
    ''' ProjectGUID field, compared with p_fileGUID.
    ''' </summary>
    Private Function ReturnSQLQryFailedFile(ByVal p_fileGUID As Guid) As System.Data.DataSet
        ' This Function is selecting how many row is not processed per file inside the project , so it is looking for FielsGUID in "Table of VendorMediaImportProjectFileRawDataRow"
        ' which is link to    ""GUID" of table "VendorMediaImportProjectFile"" 

        Dim dbHelper As New DAOHelper

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        With New View.VendorMediaImportProjectFileRawDataList()
            Dim fldRowData As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.Row_Data)
            Dim fldFileGUID As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.ProjectGUID)
            Dim fldFailStatus As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.FailedStatus)
            builder.AddRawSQLText("Select " & fldRowData)
            builder.AddRawSQLText(" FROM " & .ViewName)
            builder.AddNoLock()
            builder.AddRawSQLText(" WHERE ")
            builder.AddSQLExpression(fldFileGUID, "= ", p_fileGUID, DbType.Guid)
            builder.AddRawSQLText(" AND ")
            builder.AddSQLExpression(fldFailStatus, "=", True, DbType.Boolean)

            Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
            cmd.CommandTimeout = Unique.CAIRS.DAO.DisplayBuilder.CommandTimeoutExtended
            Dim dsRowData As System.Data.DataSet = dbHelper.DB.ExecuteDataSet(cmd)
            Return dsRowData
        End With

    End Function

    ''' <summary>
    ''' Returns COUNT(*) with the same filter as ReturnSQLQryFailedFile.
    ''' Do_UpdateStatusProjectToRetry uses it to decide whether a value needs a retry.
    ''' </summary>
    Private Function ReturnCountSQLQryFailedFile(ByVal p_fileGUID As Guid) As Integer
        ' This Function is counting how many row is not processed per file inside the project , so it is looking for FielsGUID in "Table of VendorMediaImportProjectFileRawDataRow"
        ' which is link to    ""GUID" of table "VendorMediaImportProjectFile"" 
        ' . Then, it needs to count how many row in the project is not imported 'per file in the "VendorMediaImportProjectFileRawDataRow" table, should count how many "ImporFailed(5)" in the 'list from "VendorMediaImportProjectFile" table of the selected project
        Dim dbHelper As New DAOHelper

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        With New View.VendorMediaImportProjectFileRawDataList()
            Dim fldRowData As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.Row_Data)
            Dim fldFileGUID As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.ProjectGUID)
            Dim fldFailStatus As String = .Fn(View.VendorMediaImportProjectFileRawDataList.Fields.FailedStatus)
            builder.AddRawSQLText("Select Count(*)")
            builder.AddRawSQLText(" FROM " & .ViewName)
            builder.AddNoLock()
            builder.AddRawSQLText(" WHERE ")
            builder.AddSQLExpression(fldFileGUID, "= ", p_fileGUID, DbType.Guid)
            builder.AddRawSQLText(" AND ")
            builder.AddSQLExpression(fldFailStatus, "=", True, DbType.Boolean)

            Return CInt(dbHelper.DB.ExecuteScalar(builder.BuildDbCommand(True)))
        End With

    End Function

    ''' <summary>
    ''' Sets Import_Processed to 0 on the file's row number 0. ReturnTopSQLQry only takes rows where
    ''' Import_Processed IS NULL, so the header is never parsed. It is also never given a batch
    ''' GUID, so it is never deleted.
    ''' </summary>
    Private Sub Rip_Header_Row(ByVal p_fileGUID As Guid)
        ' RipOff the Header in Table: "VendorMediaImportProjectFileRawDataRow" if it is in the table, the "RawRowNumber" is Zero(0), indicate that it is the header row.
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schRawDataRow.TableName & " SET ")
        builder.AddRawSQLText(fldRawProcessed & " = 0 ")
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldRawRowNum, "=", 0, DbType.Int16)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(fldRawFileGUID, "=", p_fileGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub
    ''' <summary>
    ''' Batch size. At most this many unprocessed raw rows are loaded into memory and handled before
    ''' the buffered call records are bulk-copied and the batch's imported rows are deleted.
    ''' </summary>
    Private Const TopNumber As Integer = 5000
    ''' <summary>
    ''' Returns the next batch of unprocessed rows for a file, ordered by row number. Every row that
    ''' is handled gets Import_Processed set, and every successful row is deleted, so each call
    ''' returns later rows. An empty result ends the loop in Do_Process_Whole_RawDataRow.
    ''' </summary>
    Private Function ReturnTopSQLQry(ByVal p_fileGUID As Guid) As System.Data.DataSet
        ' Selecting the TOP rows of data in the RawDataRow table whose row is not processed, which p_fileGUID = vendormediaimportprojectFileRawDataRow.VendorMediaImportProjectFileGUID
        ' so then, it will search with nolock and order by data row by order of "RowNum"
        ' then after user clicks "Import" in VendorMediaImportProjectFile.LIST, it takes TopNumber rows each run to process in a cycle until there are no longer records returned

        Dim dbHelper As New DAOHelper

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("Select Top " & TopNumber & "  " & fldRawGUID & ", " & fldRawRowNum & ", " & fldRawRowData)
        builder.AddRawSQLText(" FROM " & schRawDataRow.TableName)
        builder.AddNoLock()
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldRawFileGUID, "=", p_fileGUID, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(fldRawProcessed, " IS ", DBNull.Value, DbType.Boolean)
        builder.AddRawSQLText(" ORDER BY " & fldRawRowNum)
        Dim dbcommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbcommand.CommandTimeout = Unique.CAIRS.DAO.DisplayBuilder.CommandTimeoutExtended
        Dim dsRowData As System.Data.DataSet = dbHelper.DB.ExecuteDataSet(dbcommand)
        Return dsRowData

    End Function
    ''' <summary>
    ''' Deletes the raw rows tagged with one batch GUID. Only rows that UpdateImportGroupGUID tagged
    ''' after a successful import carry it, so failed and excluded rows remain.
    ''' </summary>
    Private Sub DeleteImportedRawRecords(ByVal grpGUID As Guid)
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("DELETE FROM " & schRawDataRow.TableName & " WHERE ")
        builder.AddSQLExpression(fldRawImportGUID, "=", grpGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbCommand.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub
    ''' <summary>
    ''' Returns the project's conversion rate. It returns 1 when the project row is missing or any
    ''' step of the lookup throws. Costs are divided by this value, so 1 leaves them unchanged.
    ''' </summary>
    Private Function GetExchangeRate(ByVal p_projectGUID As Guid) As Double
        Dim prjTable As New Schema.VendorMediaImportProject
        Dim fldExchRate As String = prjTable.Fn(Schema.VendorMediaImportProject.Fields.ExchangeRateGUID)
        Dim itm As New Item("GUID", "=", p_projectGUID, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(prjTable.TableName, itm, True)
        If dt.Rows.Count > 0 Then
            Try
                Dim exchRateGUID As Guid = GuidHelper.ObjectToGuid(dt.Rows(0)(fldExchRate))
                Return GetExchangeRateFromUCE_ExchRate(exchRateGUID)
            Catch ex As Exception
                Return 1
            End Try
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' One-entry cache for GetInstallDate: the last project GUID and the date read for it.
    ''' </summary>
    Private m_lastProjectGuidForDate As Guid
    Private m_lastDefaultInstallDate As DateTime
    Private Function GetInstallDate(ByVal p_projectGUID As Guid) As DateTime
        ' Files of the same project reuse the date without another query.
        If m_lastProjectGuidForDate = p_projectGUID Then Return m_lastDefaultInstallDate
        Dim prjTable As New Schema.VendorMediaImportProject
        Dim daoman As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        With daoman.CreateCommandBuilder
            .AddSelectClause()
            .AddRawSQLText(prjTable.Fn(Schema.VendorMediaImportProject.Fields.Default_Install_Date))
            .AddFromClause()
            .AddRawSQLText(prjTable.TableName)
            .AddNoLock()
            .AddWhereClause()
            .AddSQLExpression(prjTable.Fn(Schema.VendorMediaImportProject.Fields.GUID), "=", p_projectGUID, DbType.Guid)
            Using cmd = .BuildDbCommand(True)
                ' ExecuteScalar returns the Default_Install_Date of the project, or nothing when
                ' no row or no value exists.
                Dim result = daoman.ExecutionManager.ExecuteScalar(cmd)
                m_lastProjectGuidForDate = p_projectGUID
                'default to todays date if its null
                m_lastDefaultInstallDate = ConvHelper.TryDate(result, Now.Date)
                Return m_lastDefaultInstallDate
            End Using
        End With
    End Function

    ''' <summary>
    ''' Returns 1 for an empty rate GUID or a missing rate row; otherwise it returns the stored
    ''' Conversion_Rate as a Double.
    ''' </summary>
    Private Function GetExchangeRateFromUCE_ExchRate(ByVal p_exchRateGUID As Guid) As Double
        ' if exchRateGUID is all zero, return exch rate equal 1(USD)
        If p_exchRateGUID = Guid.Empty Then Return 1
        Dim exchRateTable As New Schema.UCE_ExchangeRate
        Dim fldExchRate As String = exchRateTable.Fn(Schema.UCE_ExchangeRate.Fields.Conversion_Rate)
        Dim itm As New Item("GUID", "=", p_exchRateGUID, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(exchRateTable.TableName, itm, True)
        If dt.Rows.Count > 0 Then
            Return CDbl(dt.Rows(0)(fldExchRate))
        Else    ' in case cannot find row with that exchRateGUID, return exch rate equal 1(USD)
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Tests one raw field against one exclude rule. Text rules compare strings exactly and are
    ''' case-sensitive. Numeric rules convert both sides with CDbl, and any conversion error returns
    ''' False, so the row is not excluded. A search type not listed falls out of the Select and
    ''' returns the Boolean default, False.
    ''' </summary>
    Private Function Does_Exclude_Match(ByVal p_element As String, ByVal p_srchType As Utilities.Search.SearchTypes.SearchType, ByVal p_value As String, Optional ByVal p_endVal As String = Nothing) As Boolean
        Try
            Select Case p_srchType
                Case Utilities.Search.SearchTypes.SearchType.Begins_With
                    Return p_element.StartsWith(p_value)
                Case Utilities.Search.SearchTypes.SearchType.Contains
                    Return p_element.Contains(p_value)
                Case Utilities.Search.SearchTypes.SearchType.Equal_To
                    Return p_element.Equals(p_value)
                Case Utilities.Search.SearchTypes.SearchType.Greater_Than
                    Return (CDbl(p_element) > CDbl(p_value))
                Case Utilities.Search.SearchTypes.SearchType.Less_Than
                    Return CDbl(p_element) < CDbl(p_value)
                Case Utilities.Search.SearchTypes.SearchType.Is_Empty
                    Return p_element.Equals(String.Empty)
                Case Utilities.Search.SearchTypes.SearchType.Between
                    ' Between is exclusive at both ends: with value 10 and end value 20, "15"
                    ' matches but "10" and "20" do not.
                    Return (CDbl(p_element) > CDbl(p_value)) And (CDbl(p_element) < CDbl(p_endVal))
                Case Utilities.Search.SearchTypes.SearchType.Not_Contains
                    Return Not p_element.Contains(p_value)
                Case Utilities.Search.SearchTypes.SearchType.Not_Equal
                    Return Not p_element.Equals(p_value)
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True as soon as any rule in the exclude table matches the row, testing rules in the
    ''' table's order. A rule that throws is logged and skipped, so one bad rule cannot stop the
    ''' others.
    ''' </summary>
    Private Function Exclude_Matches(ByVal p_xTable As DataTable, ByVal p_rowArray As Array) As Boolean
        Dim index As Integer
        Dim element As String
        Dim searchType As Utilities.Search.SearchTypes.SearchType
        Dim value As String
        Dim endVal As String
        For Each row As DataRow In p_xTable.Rows
            Try
                index = CInt(row(fldTmpColIndex))
                ' GetValue throws for a column index past the end of the split row, which the
                ' Catch below turns into a log entry.
                element = p_rowArray.GetValue(index).ToString
                searchType = CType(CByte(row(fldTmpSrchType)), Utilities.Search.SearchTypes.SearchType)
                value = CStr(row(fldTmpValue))

                If searchType = Utilities.Search.SearchTypes.SearchType.Between Then
                    ' Only Between reads the End_Value column; the other search types ignore it.
                    endVal = row(fldTmpEndValue).ToString
                    If Does_Exclude_Match(element, searchType, value, endVal) Then Return True
                Else
                    If Does_Exclude_Match(element, searchType, value) Then Return True
                End If
            Catch ex As Exception
                EventLogWriter.WriteToEventLog("Index out of range... May need execution order", EventLogEntryType.Error)
            End Try
        Next
        Return False
    End Function
    ''' <summary>
    ''' One watched column for alternate mapping: its index, the value seen on the previous row and
    ''' the value on the current row.
    ''' </summary>
    Public Structure FilterHistoryObject
        Public columnIndex As Integer
        Public oldValue As String
        Public newValue As String
    End Structure
    ''' <summary>
    ''' One entry per distinct column index that the alternate mapping rules test.
    ''' Make_Array_Filter_History builds it when a file has alternate mapping rules.
    ''' </summary>
    Private FilterHistoryArray() As FilterHistoryObject
    ''' <summary>
    ''' Returns True when any watched column has a different value from the previous row, and stores
    ''' the new values as the old ones. Consecutive rows with the same watched values therefore skip
    ''' the remapping.
    ''' </summary>
    Private Function filterChanged(ByVal rowArray As Array) As Boolean
        Filter_History_Update_Current_Row(rowArray)
        If Filter_History_Changed() Then
            Filter_History_Update_Old()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Collects each distinct Import_Column_Index from the alternate mapping rules, in first-seen
    ''' order. Old and new values start as empty strings, so the first row whose watched value is
    ''' not empty counts as a change.
    ''' </summary>
    Private Sub Make_Array_Filter_History(ByVal p_dTable As DataTable)
        Dim columnIndex As Integer
        Dim numbers As New ArrayList()
        Dim index As Integer = 0
        For Each row As DataRow In p_dTable.Rows
            columnIndex = CInt(row(fldTmpColIndex))
            If Not numbers.Contains(columnIndex) Then
                numbers.Add(columnIndex)
                ' ReDim Preserve grows the array by one while keeping the entries already filled.
                ReDim Preserve FilterHistoryArray(index)
                FilterHistoryArray(index).columnIndex = columnIndex
                FilterHistoryArray(index).oldValue = ""
                FilterHistoryArray(index).newValue = ""
                index += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Compares old and new value for every watched column; any difference is a change.
    ''' </summary>
    Private Function Filter_History_Changed() As Boolean
        For Each hist As FilterHistoryObject In FilterHistoryArray
            If Not hist.oldValue.Equals(hist.newValue) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' After a change, re-applies every alternate rule against the new value of its column.
    ''' </summary>
    Private Sub GetTheNewColumnMappingWithTheChange(ByVal p_table As DataTable)
        For Each hist As FilterHistoryObject In FilterHistoryArray
            Do_New_Mapping(hist.columnIndex, hist.newValue, p_table)
        Next
    End Sub
    ''' <summary>
    ''' For each rule whose column index matches, tests the new value with SearchResult. Matching
    ''' rules override or add mapping entries. Entries overridden earlier are not put back when a
    ''' rule stops matching.
    ''' </summary>
    Private Sub Do_New_Mapping(ByVal p_colIndex As Integer, ByVal p_newValue As String, ByVal p_table As DataTable)
        Dim schMap As New View.VendorMediaImportTemplateList
        Dim searchType As Utilities.Search.SearchTypes.SearchType
        Dim value As String
        Dim endVal As String
        For Each row As DataRow In p_table.Rows
            If (p_colIndex = CInt(row(fldTmpColIndex))) Then
                searchType = CType(CByte(row(fldTmpSrchType)), Utilities.Search.SearchTypes.SearchType)
                value = row(fldTmpValue).ToString
                endVal = row(fldTmpEndValue).ToString
                If SearchResult(p_newValue, searchType, value, endVal) Then
                    Add_Or_OverrideToColumnMapping(row)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Evaluates an alternate mapping rule. Unlike Does_Exclude_Match, every comparison here is a
    ''' string comparison, so Greater_Than, Less_Than and Between order values as text: "9" &gt;
    ''' "10" is True. Unknown search types return False.
    ''' </summary>
    Private Function SearchResult(ByVal p_newValue As String, ByVal p_srchType As Utilities.Search.SearchTypes.SearchType, ByVal p_sValue As String, ByVal p_eValue As String) As Boolean
        Select Case p_srchType
            Case Utilities.Search.SearchTypes.SearchType.Begins_With
                Return p_newValue.StartsWith(p_sValue)
            Case Utilities.Search.SearchTypes.SearchType.Between
                ' Text range inclusive at both ends: start "A" and end "C" accept "A", "B" and
                ' "C".
                Return (p_sValue <= p_newValue) AndAlso Not (p_newValue > p_eValue)
            Case Utilities.Search.SearchTypes.SearchType.Contains
                Return p_newValue.Contains(p_sValue)
            Case Utilities.Search.SearchTypes.SearchType.Equal_To
                Return (p_newValue = p_sValue)
            Case Utilities.Search.SearchTypes.SearchType.Greater_Than
                Return p_newValue > p_sValue
            Case Utilities.Search.SearchTypes.SearchType.Less_Than
                Return p_newValue < p_sValue
            Case Utilities.Search.SearchTypes.SearchType.Is_Empty
                Return p_newValue.Equals(String.Empty)
            Case Utilities.Search.SearchTypes.SearchType.Not_Contains
                Return Not p_newValue.Contains(p_sValue)
            Case Utilities.Search.SearchTypes.SearchType.Not_Equal
                Return Not p_newValue.Equals(p_sValue)
            Case Else
                Return False
        End Select
    End Function    'SearchResult

    Private CallTypeMapTable As DataTable
    ''' <summary>
    ''' Prepares call record state for the file. It creates an empty call record table without
    ''' read-only columns, loads the template's call type map and finds the call time column. It
    ''' runs only for call record imports and reads TemplateColTable, so that table must already be
    ''' loaded.
    ''' </summary>
    Private Sub CreateCallTypeMap(ByVal p_templateGUID As Guid)
        Dim schCallTypeMap As New Schema.VendorMediaImportTemplateCallType
        Dim fldTmpGUID As String = schCallTypeMap.Fn(Schema.VendorMediaImportTemplateCallType.Fields.VendorMediaImportTemplateGUID)
        Dim itm As New Item(fldTmpGUID, "=", p_templateGUID, DbType.Guid)
        If MediaImportType = MediaImportTypes.CallRecord_Import Then
            dCallRecordTable = RemoveCalculateColumn(Schema.Helpers.Utility.GetDataTableFromSchema(schCallRecord, False, False))
            CallTypeMapTable = DoSelectWithoutDisplay(schCallTypeMap.TableName, itm, True)
            ' for callTime
            Dim callTimeArray As DataRow() = TemplateColTable.Select(fldRelColName & "= '" & fldCallTime & "'")
            If callTimeArray.Length > 0 Then
                m_newCallTimeIndex = CInt(callTimeArray(0)(fldColIndex))
                m_maskCallTime = maskHelper.TranslateMask(callTimeArray(0)(fldMask).ToString)
            Else
                ' -1 tells the call date handler that no call time column exists, so it uses the
                ' parsed date's own time instead.
                m_newCallTimeIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' One mapping from a raw column to a target column. When billCostGUID is set, it also holds
    ''' the billable cost and item GUIDs; cost is filled only for fixed one-time rows.
    ''' </summary>
    Public Structure ColMappingStr
        Public importColName As String
        Public importColIndex As Integer
        Public cairsRelateName As String
        Public billCostGUID As Guid
        Public billItemGUID As Guid
        Public cost As Double
        Public lstMask As List(Of Framework.DataMask.MaskDropdown.MaskItem)
    End Structure
    ''' <summary>
    ''' The working mapping. Make_GeneralMappingArray builds it from the template columns, and
    ''' Add_Or_OverrideToColumnMapping changes it while rows are processed, so later rows see the
    ''' changes.
    ''' </summary>
    Private ColMappingArray() As ColMappingStr

    Private TemplateColTable As DataTable
    Private GeneralColumnMappingArray() As ColMappingStr
    ''' <summary>
    ''' Adds one mapping entry for each template column that has a related column name, in the order
    ''' of the given table, which is by column index. Columns without a related column name are not
    ''' imported.
    ''' </summary>
    Private Sub Make_GeneralMappingArray(ByVal tmpTable As DataTable)
        Dim billCostGUID As Guid
        Dim billItemGUID As Guid
        Dim index As Integer = 0
        For Each row As DataRow In tmpTable.Rows
            If Not row(fldRelColName) Is DBNull.Value Then
                ReDim Preserve ColMappingArray(index)
                ColMappingArray(index).importColName = CStr(row(fldImpColName))
                ColMappingArray(index).importColIndex = CInt(row(fldColIndex))
                ColMappingArray(index).cairsRelateName = CStr(row(fldRelColName))
                billCostGUID = GuidHelper.ObjectToGuid(row(fldBillCost))
                If billCostGUID <> Guid.Empty Then
                    ColMappingArray(index).billCostGUID = billCostGUID
                    billItemGUID = GuidHelper.ObjectToGuid(row(fldBillItem))
                    ' For cost-linked columns, the billable item GUID is decided once here.
                    ' CreateBillItemGUIDIfNecessary may insert a new billable item at this point,
                    ' before any row is read.
                    ColMappingArray(index).billItemGUID = CreateBillItemGUIDIfNecessary(billCostGUID, billItemGUID)
                Else : ColMappingArray(index).billCostGUID = Guid.Empty
                End If
                'get the filter information without the razor and brackets
                ColMappingArray(index).lstMask = maskHelper.TranslateMask(row(fldMask).ToString)
                index += 1
            End If
        Next
    End Sub

    ' computations for the alternative record mapping
    Private Sub Add_Or_OverrideToColumnMapping(ByVal p_row As DataRow)
        Dim arrIndex As Integer
        ' Looks up the existing entry by related column name. A match is changed in place;
        ' otherwise a new entry is appended, so one target column never gets two entries from this
        ' method.
        arrIndex = Index_Of_ColMappingArray(p_row(fldAltRelateCol).ToString)
        If arrIndex > -1 Then
            'override
            ColMappingArray(arrIndex).importColIndex = CInt(p_row(fldAltColIndex))
            ColMappingArray(arrIndex).cairsRelateName = CStr(p_row(fldAltRelateCol))
            Dim billCostGUID As Guid = GuidHelper.ObjectToGuid(p_row(fldAltBillCost))
            If billCostGUID <> Guid.Empty Then
                ColMappingArray(arrIndex).billCostGUID = billCostGUID
                Dim billItemGUID As Guid = GuidHelper.ObjectToGuid(p_row(fldAltBillable))
                ColMappingArray(arrIndex).billItemGUID = CreateBillItemGUIDIfNecessary(billCostGUID, billItemGUID)
            Else : ColMappingArray(arrIndex).billCostGUID = Guid.Empty
            End If

            'Filter the mask info
            ColMappingArray(arrIndex).lstMask = maskHelper.TranslateMask(p_row(fldAltMask).ToString)
        Else
            'add it
            Dim lastIndex As Integer = ColMappingArray.Length
            ' Length before the ReDim is the index of the new last slot.
            ReDim Preserve ColMappingArray(lastIndex)
            ColMappingArray(lastIndex).importColIndex = CInt(p_row(fldAltColIndex))
            ColMappingArray(lastIndex).cairsRelateName = CStr(p_row(fldAltRelateCol))
            Dim billCostGUID As Guid = GuidHelper.ObjectToGuid(p_row(fldAltBillCost))
            If billCostGUID <> Guid.Empty Then
                ColMappingArray(lastIndex).billCostGUID = billCostGUID
                Dim billItemGUID As Guid = GuidHelper.ObjectToGuid(p_row(fldAltBillable))
                ColMappingArray(lastIndex).billItemGUID = CreateBillItemGUIDIfNecessary(billCostGUID, billItemGUID)
            Else : ColMappingArray(lastIndex).billCostGUID = Guid.Empty
            End If

            'Filter the mask info
            ColMappingArray(lastIndex).lstMask = maskHelper.TranslateMask(p_row(fldAltMask).ToString)
        End If
    End Sub
    ''' <summary>
    ''' Linear search by related column name, returning -1 when absent. The first entry with that
    ''' name wins.
    ''' </summary>
    Private Function Index_Of_ColMappingArray(ByVal p_relatedColumnName As String) As Integer
        For Index As Integer = 0 To ColMappingArray.Length - 1
            If ColMappingArray(Index).cairsRelateName = p_relatedColumnName Then Return Index
        Next
        Return -1

    End Function



    ''' <summary>
    ''' Copies each watched column's current value to its old value, so the next row is compared
    ''' against this one.
    ''' </summary>
    Private Sub Filter_History_Update_Old()
        For Index As Integer = 0 To FilterHistoryArray.Length - 1
            FilterHistoryArray(Index).oldValue = FilterHistoryArray(Index).newValue
        Next
    End Sub
    ''' <summary>
    ''' Reads the current value of each watched column from the split row. An index past the end of
    ''' the row gives an empty string instead of an error.
    ''' </summary>
    Private Sub Filter_History_Update_Current_Row(ByVal rowArray As Array)
        For index As Integer = 0 To FilterHistoryArray.Length - 1
            Try
                FilterHistoryArray(index).newValue = rowArray.GetValue(FilterHistoryArray(index).columnIndex).ToString
            Catch ex As Exception
                FilterHistoryArray(index).newValue = ""
            End Try
        Next
    End Sub

    ' get the mapping table for each template, it includes "exclude" and normal mapping
    Private Sub Get_Exclude_Filter_Table(ByVal p_modelState As ModelState)
        ' Serves the view: returns the template's exclude rules in a DataTable under the DataTable
        ' key. An indexer assignment is used here, so an existing entry is replaced.
        Dim p_templateGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("TemplateGUID"))

        Dim excludeTable As DataTable = GetExcludeFilter(p_templateGUID)

        p_modelState.HashTable("DataTable") = excludeTable
    End Sub

    ''' <summary>
    ''' Returns the template's Cell_Phone_Import flag. A missing template row or a null flag gives
    ''' False.
    ''' </summary>
    Private Function Is_Cell_Phone_Importing(ByVal p_templateGUID As Guid) As Boolean
        Dim templateTable As DataTable
        Dim srch As New Group(SearchOperator.[AND])
        srch.AddItemToSearch(New Item(fldTmpListGUID, "=", p_templateGUID, DbType.Guid))
        templateTable = DoSelectWithoutDisplay(schMediaTemplate.TableName, srch, True, Nothing, 0, "*", Nothing, False, True)

        If templateTable.Rows.Count > 0 AndAlso Not templateTable.Rows(0)(fldTempCellPhoneImport) Is DBNull.Value Then
            Return CBool(templateTable.Rows(0)(fldTempCellPhoneImport))
        End If
        Return False
    End Function
    ' get the mapping table for each template
    Private Function GetExcludeFilter(ByVal p_templateGUID As Guid) As DataTable
        ' Exclude rules: template list rows with a row filter GUID and Exclude_Matches = 1,
        ' ordered by execution order, because Exclude_Matches stops at the first match.
        Dim srchBuilder As New Group(SearchOperator.[AND])
        srchBuilder.AddItemToSearch(New Item(fldTmpListGUID, "=", p_templateGUID, DbType.Guid))
        srchBuilder.AddItemToSearch(New Item(fldTmpFiltGUID, " IS NOT ", DBNull.Value, DbType.Guid))
        srchBuilder.AddItemToSearch(New Item(fldTmpListExclude, "=", 1, DbType.Boolean))

        Return DoSelectWithoutDisplay(schTmpList.ViewName, srchBuilder, True, " ORDER BY " & fldTmpListOrder)
    End Function

    ' get the mapping table for each template
    Private Function GetAltMapFilter(ByVal p_templateGUID As Guid) As DataTable
        ' Alternate mapping rules: the same rows with Exclude_Matches = 0. No order is applied,
        ' and each matching rule is applied in turn.
        Dim srchBuilder As New Group(SearchOperator.[AND])
        srchBuilder.AddItemToSearch(New Item(fldTmpListGUID, "=", p_templateGUID, DbType.Guid))
        srchBuilder.AddItemToSearch(New Item(fldTmpFiltGUID, " IS NOT ", DBNull.Value, DbType.Guid))
        srchBuilder.AddItemToSearch(New Item(fldTmpListExclude, "=", 0, DbType.Boolean))
        Return DoSelectWithoutDisplay(schTmpList.ViewName, srchBuilder, True)
    End Function

    ''' <summary>
    ''' Set once per file by Decide_MediaImportType. It decides which processor handles each row and
    ''' whether call records are buffered and bulk-copied.
    ''' </summary>
    Private MediaImportType As MediaImportTypes

    Private Enum MediaImportTypes
        CallRecord_Import = 0
        OneTime_FixedEquipment_Import = 1
        OneTime_VariableEquip_Import = 2
    End Enum

    'This method receives the RawDataRow and handles processing
    Private Function Do_Process_Whole_RawDataRow(ByVal p_fileGUID As Guid, ByVal p_groupGUID As Guid, ByVal p_templateRow As DataRow, ByVal p_templateGUID As Guid, ByVal p_projectGUID As Guid, ByVal progressHelper As Helpers.DAOCore.Log.ServiceLogHelper) As Boolean
        ' The counters are reset here, so each file's totals are its own even though the DAO
        ' instance is reused for many files.
        Me.m_NumberOfImported = 0
        Me.m_NumberOfImportFail = 0
        Me.m_TotalCostImported = 0

        ' Determine what type of import this is. 
        MediaImportType = Decide_MediaImportType(p_templateRow, p_templateGUID)
        'Get the Delimiter
        Dim delim As String = GetDelimeterString(p_templateRow)
        'Get the exchange rate
        Dim exchangeRate As Double = GetExchangeRate(p_projectGUID)
        ' GetInstallDate also fills this field itself; CreateBilledAssignmentItem reads it as the
        ' install date of every item created for the file.
        m_lastDefaultInstallDate = GetInstallDate(p_projectGUID)

        ' A media type byte of 2 selects fixed-width splitting by the template's width string.
        Dim IsFixedWidth As Boolean = CByte(p_templateRow(fldTempMediaType)) = 2

        Dim fixedWidth As String = ""
        If Not p_templateRow(fldTempFixedWdStr) Is DBNull.Value Then
            fixedWidth = CStr(p_templateRow(fldTempFixedWdStr))
        End If

        Dim prjTemplate As New Schema.VendorMediaImportTemplate
        Dim mediatype As DTO.Table.VendorMediaImportTemplate.MediaType = CType(CByte(p_templateRow(fldTempMediaType)), DTO.Table.VendorMediaImportTemplate.MediaType)
        ' A delimited file with no delimiter cannot be split, so the file fails before any row is
        ' touched.
        If mediatype = DTO.Table.VendorMediaImportTemplate.MediaType.Delimited_File AndAlso IsFixedWidth = False AndAlso delim = String.Empty Then Return False

        Dim columnCount As Integer = CInt(p_templateRow(fldTempColCount))
        Dim hasHeader As Boolean = CBool(p_templateRow(fldTempHasHeader))
        ' The default billable cost type is used only by the variable equipment import, to create
        ' missing equipment entries.
        Dim defaultBillableCostTypeGuid As Guid = GuidHelper.ObjectToGuid(p_templateRow(Schema.VendorMediaImportTemplate.Fields.DefaultBillableCostTypeGUID.ToString()))

        Dim templateColumnFilter As New Item(fldTempColGUID, "=", p_templateGUID, DbType.Guid)
        ' Template columns ordered by column index. CreateCallTypeMap reads this field, so it must
        ' be loaded before that call.
        TemplateColTable = DoSelectWithoutDisplay(schTmpColumn.TableName, templateColumnFilter, True, " ORDER BY " & fldColIndex)
        'make array here Fields.
        Make_GeneralMappingArray(TemplateColTable)
        Dim cellPhoneImporting As Boolean = False

        ' Call type mapping and the cell phone flag matter only for call records.
        If MediaImportType = MediaImportTypes.CallRecord_Import Then
            CreateCallTypeMap(p_templateGUID)
            'determine if there is cell phone import
            cellPhoneImporting = Is_Cell_Phone_Importing(p_templateGUID)
        End If

        ' Check template row for "exclude" rows.  
        Dim excludeFilter As DataTable = GetExcludeFilter(p_templateGUID)
        ' Evaluated once per file, so a file without exclude rules skips Exclude_Matches on every
        ' row.
        Dim doesExcludeRowExist As Boolean = excludeFilter.Rows.Count > 0

        Dim altMapFilter As DataTable = GetAltMapFilter(p_templateGUID)
        Dim doesAltMapExist As Boolean = altMapFilter.Rows.Count > 0
        ' The filter history is built only when alternate rules exist; filterChanged is never
        ' called otherwise.
        If doesAltMapExist Then Make_Array_Filter_History(altMapFilter)

        Dim dbHelper As New DAOHelper
        ' The connection is used only by SqlBulkCopy and is opened once for the whole file. The
        ' other commands in this method use their own helpers.
        Dim cConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim recCountTotal As Integer = 0
        Dim rawDelGrpGUID As Guid
        Dim totalRecCount As Integer
        Dim vmHelper As New VendorMediaHelper
        Dim dsRowData As DataSet

        ' The header is marked before the first batch so it never appears in ReturnTopSQLQry's
        ' results.
        If hasHeader Then Rip_Header_Row(p_fileGUID)
        Try
            cConn.Open()
            Do
                ' Each pass fetches the next batch of up to TopNumber unprocessed rows.
                dsRowData = ReturnTopSQLQry(p_fileGUID)

                '' check the SQL return empty
                totalRecCount = dsRowData.Tables(0).Rows.Count
                ' No unprocessed rows remain, so the file is done.
                If totalRecCount = 0 Then Exit Do 'Quit the big-loop


                ' A new batch GUID for each pass. Successful rows of this batch are tagged with it
                ' and deleted together after the batch.
                rawDelGrpGUID = Guid.NewGuid
                For Each rowData As DataRow In dsRowData.Tables(0).Rows
                    ' Stops the file once more than 100 rows have failed and failures outnumber
                    ' imports. For example, 101 failures against 50 imports returns False; the
                    ' Finally still closes the connection, but Update_ImportCountAndCost is not
                    ' called and the call records buffered in this batch are not copied.
                    If m_NumberOfImportFail > 100 AndAlso m_NumberOfImportFail > m_NumberOfImported Then Return False

                    recCountTotal += 1
                    ' Progress is reported every 100 rows to limit logging calls.
                    If recCountTotal Mod 100 = 0 Then progressHelper.UpdateCurrentRecord(recCountTotal)
                    Dim rawGUID As Guid = GuidHelper.ObjectToGuid(rowData(fldRawGUID))
                    Dim rawNumber As Integer = CInt(rowData(fldRawRowNum))
                    Dim rawString As String = CStr(rowData(fldRawRowData))

                    Dim rawArray() As String
                    ' Convert this template delemeter based string to Array
                    If mediatype = 1 Then
                        ' A media type of 1 is parsed as CSV, so quoted fields containing the
                        ' delimiter stay whole. The reader is given one line, without a header.
                        Using reader As New CsvReader(New StringReader(rawString), False)
                            ' A line that yields no CSV record is skipped without any update to
                            ' its raw row.
                            If reader.ReadNextRecord = False Then Continue For
                            Dim fldCount As Integer = reader.FieldCount
                            ReDim rawArray(fldCount - 1)
                            For fldNum As Integer = 0 To fldCount - 1
                                rawArray(fldNum) = Convert.ToString(reader.Item(fldNum))
                            Next
                        End Using
                    Else
                        If IsFixedWidth Then
                            rawArray = vmHelper.SplitForFixedWidth(rawString, fixedWidth)
                        Else
                            ' For other files, VB's Split breaks on the template delimiter with no
                            ' handling of quotes.
                            rawArray = Split(rawString, delim)
                        End If
                    End If

                    ' Excluded rows get Import_Processed = 0 and no batch GUID, so they are
                    ' neither imported nor deleted and are not counted as failures.
                    If doesExcludeRowExist AndAlso Exclude_Matches(excludeFilter, rawArray) Then  ' exclude row
                        UpdateImportProcessed(rawGUID, False)
                    Else
                        'Check to see if an alternative record mapping conflicts
                        If doesAltMapExist AndAlso filterChanged(rawArray) Then
                            ' Changes to the mapping apply to this row and to every later row
                            ' until the watched values change again.
                            GetTheNewColumnMappingWithTheChange(altMapFilter)
                        End If
                        Process_Each_RawArray(rawArray, rawGUID, rawNumber, MediaImportType, CallTypeMapTable,
                                              p_projectGUID, p_groupGUID, p_fileGUID, rawDelGrpGUID, exchangeRate,
                                              cellPhoneImporting, defaultBillableCostTypeGuid)
                    End If

                Next
                ' Buffered call records are written in one bulk copy per batch. The raw rows were
                ' already tagged, so they are deleted right after, even though they were only
                ' written to the buffer.
                If MediaImportType = MediaImportTypes.CallRecord_Import Then
                    BulkCallRecordImport(dCallRecordTable, CType(cConn, System.Data.SqlClient.SqlConnection))
                    ' The buffer is replaced by a fresh empty table so the next batch does not
                    ' copy the same records again.
                    dCallRecordTable = RemoveCalculateColumn(Schema.Helpers.Utility.GetDataTableFromSchema(schCallRecord, False, False))
                End If
                dsRowData.Dispose()
                ' Deleting the batch's imported rows, together with the processed flags, keeps the
                ' next ReturnTopSQLQry from returning them.
                DeleteImportedRawRecords(rawDelGrpGUID)
            Loop
            progressHelper.UpdateMessage("", DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)

        Finally
            ' Closes the bulk copy connection on every exit, including the early Return False and
            ' any exception.
            cConn.Close()
        End Try

        ' Reached only when all batches finished. The counters from this run are then added to the
        ' file row.
        Update_ImportCountAndCost(p_fileGUID, m_NumberOfImported, m_NumberOfImportFail, m_TotalCostImported)
        Return True

    End Function
    ''' <summary>
    ''' Removes from a call record DataTable every column that the database schema reports as
    ''' read-only. SqlBulkCopy maps every remaining column by name, and a computed database column
    ''' cannot take a bulk insert.
    ''' </summary>
    Private Function RemoveCalculateColumn(ByVal callTable As DataTable) As DataTable
        'Check whether columns in the datatable are calculated columns
        Dim dbHelper As New DAOHelper
        Dim builderBase As New DAOHelper.DAOCommandBuilder(dbHelper)

        builderBase.AddRawSQLText("SELECT * FROM ")
        builderBase.AddRawSQLText(schCallRecord.TableName)
        builderBase.AddNoLock()
        ' FillSchema fills column metadata without rows, so ReadOnly reflects the database column
        ' definitions.
        Dim dBaseTable As DataTable = dbHelper.FillSchema(builderBase.BuildDbCommand(True), schCallRecord.TableName)
        For Each column As DataColumn In dBaseTable.Columns
            Dim isCalcCol As Boolean = column.ReadOnly
            'Remove all the calcCol in the table before bulk insert
            If isCalcCol Then callTable.Columns.Remove(callTable.Columns(column.ColumnName))
        Next
        'Return the calc removed table 
        Return callTable
    End Function
    ''' <summary>
    ''' Bulk-inserts the buffered rows into the CallRecord table on the given connection, which the
    ''' caller has already opened. Each source column maps to the destination column with the same
    ''' name.
    ''' </summary>
    Private Sub BulkCallRecordImport(ByVal sourceTable As DataTable, ByVal dstConn As System.Data.SqlClient.SqlConnection)

        ' The SqlConnection cast in the caller means this import works only against SQL Server
        ' connections.
        Dim oBulk As New System.Data.SqlClient.SqlBulkCopy(dstConn)
        oBulk.DestinationTableName = schCallRecord.TableName

        For Each oColumn As DataColumn In sourceTable.Columns
            oBulk.ColumnMappings.Add(oColumn.ColumnName, oColumn.ColumnName)
        Next

        oBulk.BulkCopyTimeout = DisplayBuilder.CommandTimeoutExtended
        Try
            oBulk.NotifyAfter = 1000
            ' An exception here leaves oBulk unclosed and propagates to
            ' Do_Process_Whole_RawDataRow.
            oBulk.WriteToServer(sourceTable)
        Catch ex As Exception
            Throw ex
        End Try
        oBulk.Close()
    End Sub
    ''' <summary>
    ''' Dispatches one split row to the processor for the file's import type. Each processor updates
    ''' the shared counters and the raw row's flags itself.
    ''' </summary>
    Private Sub Process_Each_RawArray(ByVal rawDataRowArray As Array,
                                      ByVal rawGUID As Guid,
                                      ByVal rawNumber As Integer,
                                      ByVal MediaImportType As MediaImportTypes,
                                      ByVal p_callTypeTable As DataTable,
                                      ByVal p_projectGUID As Guid,
                                      ByVal p_groupGUID As Guid,
                                      ByVal p_prjFileGUID As Guid,
                                      ByVal p_rawDelGrpGUID As Guid,
                                      ByVal p_exchRate As Double,
                                      ByVal p_cellImport As Boolean,
                                      ByVal defaultBillableCostTypeGuid As Guid)

        Select Case MediaImportType
            Case MediaImportTypes.CallRecord_Import
                Process_Each_RawDataRow_CallRecord(rawDataRowArray, rawGUID, rawNumber, p_callTypeTable, p_projectGUID, p_groupGUID, p_prjFileGUID, p_rawDelGrpGUID, p_exchRate, p_cellImport)
            Case MediaImportTypes.OneTime_FixedEquipment_Import
                Process_Each_RawDataRow_OneTimeFixedEquip(rawDataRowArray, rawGUID, rawNumber, p_projectGUID, p_groupGUID, p_prjFileGUID, p_rawDelGrpGUID, p_exchRate)
            Case MediaImportTypes.OneTime_VariableEquip_Import
                Process_Each_RawDataRow_OneTimeVariableEquip(rawDataRowArray, rawGUID, rawNumber, p_projectGUID, p_groupGUID, p_prjFileGUID, p_rawDelGrpGUID, p_exchRate, defaultBillableCostTypeGuid)
        End Select
    End Sub

    ''' <summary>
    ''' Translates a vendor call type into a call type name through the template's map. With no map
    ''' row, or no call type row for the mapped GUID, it returns an empty string, and the default
    ''' call type may then apply.
    ''' </summary>
    Private Function CallTypeMapping(ByVal importedType As String, ByVal typeMapTable As DataTable) As String
        ' Single quotes are doubled for the DataTable.Select expression: the vendor value O'Neil
        ' becomes 'O''Neil'.
        Dim fldTypeFilter As String = fldImpCallType & "= '" & importedType.Replace("'", "''") & "'"
        Dim xRows As DataRow() = typeMapTable.Select(fldTypeFilter)
        If xRows.Length > 0 Then
            Dim callTypeGUID As Guid = GuidHelper.ObjectToGuid(xRows(0)(fldCallTypeGUID))
            Return Get_DefaultCallType(callTypeGUID)
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds one call record from a split row and adds it to the batch buffer. Success counts an
    ''' import, adds the row's cost and tags the raw row for deletion. Any exception counts a
    ''' failure, stores the error text on the raw row and leaves the record out of the buffer.
    ''' </summary>
    Private Sub Process_Each_RawDataRow_CallRecord(ByVal rArray As Array,
                                                   ByVal rawGUID As Guid,
                                                   ByVal rawNumber As Integer,
                                                   ByVal p_callTypeTable As DataTable,
                                                   ByVal p_prjGUID As Guid,
                                                   ByVal p_prjGrpGUID As Guid,
                                                   ByVal p_prjFileGUID As Guid,
                                                   ByVal p_rawDelGrpGUID As Guid,
                                                   ByVal p_exchRate As Double,
                                                   Optional ByVal p_isCellPhoneImport As Boolean = False)

        ' The new row is added to the buffer only at the end, so a row that throws partway never
        ' reaches the bulk copy.
        Dim dRow As DataRow = dCallRecordTable.NewRow()
        '' set the update process to TRUE first. 
        UpdateImportProcessed(rawGUID, True)
        ' Marking the raw row processed before any parsing means a row that throws is still never
        ' fetched again, until a retry clears the flag.
        Dim totalCost As Double
        Try
            Dim columnValue As String
            Dim mskLst As List(Of Framework.DataMask.MaskDropdown.MaskItem)
            Dim callDate As Date

            For Each map As ColMappingStr In ColMappingArray
                Try
                    ' Mapped columns past the end of the split row are skipped, leaving that
                    ' target column at its default.
                    columnValue = rArray.GetValue(map.importColIndex).ToString
                Catch
                    Continue For
                End Try

                'Get the masklist and masked this columnvalue if needed
                mskLst = map.lstMask
                If map.cairsRelateName.Equals(fldCallType) Then
                    ' The mapped vendor call type is replaced with the call type name from the
                    ' map, or an empty string.
                    dRow(fldCallType) = CallTypeMapping(columnValue, p_callTypeTable)
                ElseIf map.cairsRelateName.Equals(fldCallTime) Then
                    'ignore
                    Continue For
                ElseIf map.cairsRelateName.Equals(fldCallDate) AndAlso m_newCallTimeIndex > -1 Then
                    ' The date is masked, then parsed with CDate under the current culture. A
                    ' value that CDate cannot parse throws, and the row fails.
                    callDate = CDate(Masked(columnValue, mskLst))
                    callDate = AdjustCallDate(callDate)
                    ' The time column's value is masked with the call-time mask and appended as
                    ' text to the short date.
                    Dim val As String = Masked(rArray.GetValue(m_newCallTimeIndex).ToString, m_maskCallTime)
                    Try
                        dRow(map.cairsRelateName) = callDate.ToShortDateString & " " & val
                    Catch

                        ' If the combined date and time text cannot be stored in the column, only
                        ' the date is kept.
                        dRow(map.cairsRelateName) = callDate.ToShortDateString
                    End Try
                ElseIf map.cairsRelateName.Equals(fldCallDate) Then
                    ' With no call time column, the parsed date's own time is kept: "03/01/2024
                    ' 14:05" keeps 2:05 PM.
                    callDate = CDate(Masked(columnValue, mskLst))
                    callDate = AdjustCallDate(callDate)
                    dRow(map.cairsRelateName) = callDate.ToShortDateString & " " & callDate.ToShortTimeString

                ElseIf map.cairsRelateName.Equals(fldCallCost) Then
                    'Default to zero so a file being imported with a blank call cost will generate a warning in the vmi file view.
                    If String.IsNullOrEmpty(columnValue) OrElse Trim(columnValue) = String.Empty Then
                        totalCost = 0
                    Else
                        ' Costs are stored in the project's currency by dividing by the rate:
                        ' 12.50 at a rate of 1.25 becomes 10.
                        totalCost = CDbl(Masked(columnValue, mskLst)) / p_exchRate
                    End If

                    dRow(map.cairsRelateName) = totalCost
                ElseIf map.cairsRelateName.Equals("Foreign_Currency") Then
                    ' Foreign_Currency keeps the undivided amount, and Cost is derived from it.
                    ' totalCost then holds the undivided amount, which is added to the file total
                    ' unless a later Cost column replaces it.
                    totalCost = CDbl(Masked(columnValue, mskLst))
                    dRow(map.cairsRelateName) = totalCost

                    dRow(fldCallCost) = totalCost / p_exchRate
                ElseIf map.cairsRelateName.Equals(m_fldCallExtension) Then
                    Dim dirNumber = Masked(columnValue, mskLst)
                    ' The translator decides once per file whether directory numbers are
                    ' rewritten; the stored extension is the masked and possibly translated
                    ' number.
                    If m_directoryNumberTranslator.m_ShouldTranslate Then
                        dirNumber = m_directoryNumberTranslator.TranslateNumber(dirNumber)
                    End If
                    dRow(map.cairsRelateName) = dirNumber
                ElseIf map.cairsRelateName.Equals("Duration") Then
                    If String.IsNullOrEmpty(columnValue) OrElse Trim(columnValue) = String.Empty Then
                        ' A blank duration becomes 0 so the record still has a value in that
                        ' column.
                        dRow(map.cairsRelateName) = 0
                    Else
                        'Duration is defaulted to 0 above when there is an empty value in the duration column.
                        dRow(map.cairsRelateName) = Masked(columnValue, mskLst)
                    End If
                Else
                    dRow(map.cairsRelateName) = Masked(columnValue, mskLst)
                End If
            Next

            ''Apply default call type if not specified in import
            If (dRow(fldCallType) Is DBNull.Value OrElse dRow(fldCallType).ToString.Trim = String.Empty) AndAlso default_CallType.Equals(String.Empty) = False Then
                ' Applied only when the mapped call type is missing or blank and the template has
                ' a default call type.
                dRow(fldCallType) = default_CallType
            End If
            ' A remaining null becomes an empty string, so the column is never null in the bulk
            ' copy.
            If dRow(fldCallType) Is DBNull.Value Then dRow(fldCallType) = String.Empty
            'Set default duration value so record can be added to db row if duration value not present
            If dRow(fldCallDura) Is DBNull.Value OrElse String.IsNullOrEmpty(dRow(fldCallDura).ToString.Trim()) Then
                dRow(fldCallDura) = 0
            End If

            ' Each record gets a new GUID and is linked to its project, group and file. Rollback
            ' later deletes call records by the file link.
            dRow("GUID") = Guid.NewGuid
            dRow(fldImpPrjGUID) = p_prjGUID.ToString
            dRow(fldImpGrpGUID) = p_prjGrpGUID.ToString
            dRow(fldImpFileGUID) = p_prjFileGUID.ToString
            ' Is_Priced is always set True for imported records.
            dRow("Is_Priced") = True

            If p_isCellPhoneImport = True Then
                dRow(fldCellPhoneImp) = True
            End If

            ' The row joins the buffer and is written by the bulk copy at the end of the batch.
            dCallRecordTable.Rows.Add(dRow)

            Me.m_NumberOfImported += 1
            Me.m_TotalCostImported += totalCost

            ' Tagging with the batch GUID marks this raw row for deletion after the batch.
            UpdateImportGroupGUID(rawGUID, p_rawDelGrpGUID)

        Catch ex As Exception
            ' The failure text is kept on the raw row, so the row counts as failed until a retry
            ' clears it.
            Me.m_NumberOfImportFail += 1
            UpdateFailedStatus(rawGUID, ex.ToString)
            EventLogWriter.WriteToEventLog(ex.Message & ": ""Vendor Media Import: Call Record"" FAILED in ""VendorMediaImportProjectFileRawDataRow at GUID " & rawGUID.ToString & " method", EventLogEntryType.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Stores the full exception text in Failed_Status for one raw row, passed as a string
    ''' parameter.
    ''' </summary>
    Private Sub UpdateFailedStatus(ByVal rawGUID As Guid, ByVal failedStatus As String)
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE ")
        builder.AddRawSQLText(schRawDataRow.TableName)
        builder.AddRawSQLText(" SET ")
        builder.AddSQLExpression(fldFailedStatus, "=", failedStatus, DbType.String)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldRawGUID, "=", rawGUID, DbType.Guid)
        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(cmd)

    End Sub
    ''' <summary>
    ''' A call date later than now is moved back one year. For example, when today is 5 January, a
    ''' parsed date of 30 December this year becomes 30 December last year.
    ''' </summary>
    Private Function AdjustCallDate(ByVal callDate As Date) As Date

        If callDate > Now Then callDate = callDate.AddYears(-1)
        Return callDate

    End Function

    ''' <summary>
    ''' Overload taking a mask string. A blank mask returns the input unchanged; otherwise the
    ''' string is turned into mask items and applied.
    ''' </summary>
    Private Function Masked(ByVal oriStr As String, ByVal maskStr As String) As String
        ' if no mask, just send it back
        If maskStr.Trim.Equals(String.Empty) Then Return oriStr
        ' translate the return into mask list, "x,x,x" to "(x,x,x)"
        Dim maskList As List(Of Framework.DataMask.MaskDropdown.MaskItem) = maskHelper.TranslateMask(maskStr)
        Return maskHelper.ApplyMask(oriStr, maskList)
    End Function

    ''' <summary>
    ''' Overload taking mask items already parsed, which the row processors use so the mask string
    ''' is not parsed on every row. An empty list returns the input unchanged.
    ''' </summary>
    Private Function Masked(ByVal oriStr As String, ByVal masklst As List(Of Framework.DataMask.MaskDropdown.MaskItem)) As String
        ' if no mask, just send it back
        If masklst.Count = 0 Then Return oriStr
        ' request the apply mask
        Return maskHelper.ApplyMask(oriStr, masklst)
    End Function

    ''' <summary>
    ''' Builds fixed one-time charges from one row. Every mapped column with a billable cost becomes
    ''' one charge for that cost, and the directory number column picks the billed assignment. All
    ''' charges of the row are then inserted in one transaction.
    ''' </summary>
    Private Sub Process_Each_RawDataRow_OneTimeFixedEquip(ByVal rArray As Array, ByVal rawGUID As Guid, ByVal rawNumber As Integer, ByVal p_prjGUID As Guid, ByVal p_prjGrpGUID As Guid, ByVal p_prjFileGUID As Guid, ByVal p_rawDelGrpGUID As Guid, ByVal p_exchRate As Double)

        Dim bCostGUID As Guid
        Dim dirNumber As String = String.Empty
        Dim columnValue As String = String.Empty
        Dim mappingStr() As ColMappingStr
        Dim columnCount As Integer = 0
        Dim Share_Cost As Double = 0
        Dim costDividedValue As Double
        ''  set the update process to TRUE first. 
        UpdateImportProcessed(rawGUID, True)

        ' The row is already marked processed, so none of the failure paths below leaves it to be
        ' fetched again.
        Try
            Dim mskLst As List(Of Framework.DataMask.MaskDropdown.MaskItem)
            For Each map As ColMappingStr In ColMappingArray
                Try
                    columnValue = rArray.GetValue(map.importColIndex).ToString
                Catch
                    Continue For ' index out of range
                End Try

                'Get the masklist and masked this columnvalue if needed
                mskLst = map.lstMask
                ' The value mapped to the directory number column identifies the billed assignment
                ' for every charge of the row.
                If map.cairsRelateName.Equals(Dir_Number) Then
                    dirNumber = Masked(columnValue, mskLst)

                ElseIf map.billCostGUID <> Guid.Empty Then
                    bCostGUID = map.billCostGUID

                    ' The array grows one slot before the conversion, so a failing conversion
                    ' leaves an empty slot that the next cost column fills.
                    ReDim Preserve mappingStr(columnCount)
                    Try
                        ' Each amount is divided by the exchange rate: 40 at a rate of 2 becomes
                        ' 20.
                        costDividedValue = CDbl(Masked(columnValue, mskLst)) / p_exchRate

                        ' Make_FixedColMappingStr finds the billable item from the first mapping
                        ' entry with this cost GUID.
                        mappingStr(columnCount) = Make_FixedColMappingStr(bCostGUID, costDividedValue)
                        columnCount += 1
                        Share_Cost += costDividedValue
                    Catch ex As Exception ' skip if rawdatarow does not have such column
                        EventLogWriter.WriteToEventLog(ex.Message & ": ""Vendor Media Import: One Time Import Fixed"" skipped a column ""VendorMediaImportProjectFileRawDataRow at GUID " & rawGUID.ToString & " since it is empty", EventLogEntryType.Error)
                    End Try

                End If
            Next 'each column data value

            ' A row with no convertible cost column counts as a failure without reaching the
            ' insert step.
            If columnCount > 0 AndAlso Successfully_OneTime_Imported_Fixed(dirNumber, mappingStr, p_prjGUID, p_prjGrpGUID, p_prjFileGUID) Then
                Me.m_NumberOfImported += 1
                Me.m_TotalCostImported += Share_Cost
                UpdateImportGroupGUID(rawGUID, p_rawDelGrpGUID)
            Else
                ' Failures on this path add to the fail count but write nothing to Failed_Status.
                Me.m_NumberOfImportFail += 1
                EventLogWriter.WriteToEventLog("Vendor Media Import: One Time Import Fixed"" failed due to issue with a column ""VendorMediaImportTemplateColumn at BillableCostGUID ", EventLogEntryType.Error)
            End If
        Catch ex As Exception
            Me.m_NumberOfImportFail += 1
            UpdateFailedStatus(rawGUID, ex.ToString)
            EventLogWriter.WriteToEventLog(ex.Message & ": ""Vendor Media Import: One Time Import Fixed"" FAILED in ""VendorMediaImportProjectFileRawDataRow at GUID " & rawGUID.ToString & " method", EventLogEntryType.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one variable one-time charge from a row. The vendor equipment name gives the billable
    ''' cost, the one-time cost column gives the amount, and the directory number gives the billed
    ''' assignment.
    ''' </summary>
    Private Sub Process_Each_RawDataRow_OneTimeVariableEquip(ByVal rArray As Array, ByVal rawGUID As Guid, ByVal rawNumber As Integer, ByVal p_prjGUID As Guid, ByVal p_prjGrpGUID As Guid, ByVal p_prjFileGUID As Guid, ByVal p_rawDelGrpGUID As Guid, ByVal p_exchRate As Double, ByVal defaultBillableCostTypeGuid As Guid)

        Dim bCostGUID As Guid
        Dim dirNumber As String = Nothing
        Dim columnValue As String

        Try
            Dim mskLst As List(Of Framework.DataMask.MaskDropdown.MaskItem)
            Dim oneTimeCost As Double

            For Each map As ColMappingStr In ColMappingArray
                Try
                    columnValue = rArray.GetValue(map.importColIndex).ToString
                Catch
                    Continue For ' index out of range
                End Try

                'Get the masklist and masked this columnvalue if needed
                mskLst = map.lstMask

                If map.cairsRelateName.Equals(Dir_Number) Then
                    dirNumber = Masked(columnValue, mskLst)
                ElseIf map.cairsRelateName.Equals(Vendor_Equip_Name) Then
                    ' A blank equipment name is looked up, and possibly created, as "None".
                    If (String.IsNullOrEmpty(columnValue.Trim())) Then
                        columnValue = "None"
                    End If

                    ' The lookup tries the vendor equipment name, then the equipment name. If both
                    ' miss, it creates a new equipment entry when a default cost type exists.
                    bCostGUID = ReturnBCostGUID_From_VendorEquipName(Masked(columnValue, mskLst), defaultBillableCostTypeGuid)
                    ' The row is marked processed before the throw, so the Catch below records it
                    ' as failed and it is not fetched again.
                    If bCostGUID = Guid.Empty Then
                        UpdateImportProcessed(rawGUID, True)
                        Throw New Exception("Vendor Equipment Name " & columnValue & " cannot be found.")
                    End If
                ElseIf map.cairsRelateName.Equals(OneTime_Cost) Then ' amount
                    Try
                        ' Divided by the exchange rate like the other cost paths.
                        oneTimeCost = CDbl(Masked(columnValue, mskLst)) / p_exchRate
                    Catch
                        UpdateImportProcessed(rawGUID, True)
                        Me.m_NumberOfImportFail += 1
                        ' A cost that does not convert ends the row as a failure without an error
                        ' text on the raw row.
                        Return 'Skip this row
                    End Try
                End If
            Next

            ' for One Time
            UpdateImportProcessed(rawGUID, True)

            ' If the row has no directory number or no cost column, dirNumber stays Nothing and
            ' oneTimeCost stays 0, and these values are passed on.
            If Successfully_OneTime_Imported_Variable(dirNumber, bCostGUID, oneTimeCost, p_prjGUID, p_prjGrpGUID, p_prjFileGUID) Then
                Me.m_NumberOfImported += 1
                Me.m_TotalCostImported += oneTimeCost
                UpdateImportGroupGUID(rawGUID, p_rawDelGrpGUID)
            Else
                Me.m_NumberOfImportFail += 1
            End If
        Catch ex As Exception
            Me.m_NumberOfImportFail += 1
            UpdateFailedStatus(rawGUID, ex.ToString)
            EventLogWriter.WriteToEventLog(ex.Message & ": ""Vendor Media Import: Call Record"" FAILED in ""VendorMediaImportProjectFileRawDataRow at GUID " & rawGUID.ToString & " method", EventLogEntryType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the billed assignment for a directory number through the cache, then inserts every
    ''' charge in one transaction. Either all charges of the row are stored or none are.
    ''' </summary>
    Private Function Successfully_OneTime_Imported_Fixed(ByVal p_dirNum As String, ByVal mappingArray() As ColMappingStr, ByVal p_prjGUID As Guid, ByVal p_prjGrpGUID As Guid, ByVal p_prjFileGUID As Guid) As Boolean
        'get the billedAssn GUID
        Dim baGUID As Guid
        ' A directory number seen before reuses its cached GUID without another lookup.
        If BilledAssignmentGUIDDict.Keys.Contains(p_dirNum) Then
            baGUID = BilledAssignmentGUIDDict(p_dirNum)
        Else
            ' GetBilledAssnGuid throws when nothing matches, so a missing number is not cached and
            ' is looked up again on its next row.
            baGUID = GetBilledAssnGuid(p_dirNum)
            ' Cache the baGUID with the dirNumber key
            BilledAssignmentGUIDDict.Add(p_dirNum, baGUID)
        End If

        ' Throwing here, rather than returning False, lets the caller's Catch store the message on
        ' the raw row.
        If baGUID = Guid.Empty Then
            Throw New Exception("Directory Number or Circuit, " & p_dirNum & ", cannot be found.")
        Else
            ' Insert the Billed Assignment Item as  FIXED 
            Dim bCostGuid As Guid
            Dim bItemGUID As Guid
            Dim cost As Double

            Dim isOk As Boolean = True

            Dim dbHelper As New DAOHelper
            Dim dbConnection As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
            dbConnection.Open()
            Dim trans As System.Data.Common.DbTransaction
            Try
                ' All item inserts for the row use this transaction. Billable items created inside
                ' handleFixedOneTimeRow use their own command outside it, so a rollback does not
                ' remove them.
                trans = dbConnection.BeginTransaction
                For Each map As ColMappingStr In mappingArray
                    bCostGuid = map.billCostGUID
                    bItemGUID = map.billItemGUID
                    cost = map.cost

                    ' The first failed insert stops the loop, and the rollback below undoes the
                    ' inserts already made for this row.
                    If Not handleFixedOneTimeRow(baGUID, cost, bCostGuid, bItemGUID, p_prjGUID, p_prjGrpGUID, p_prjFileGUID, dbHelper, dbConnection, trans) Then
                        'break out since something went wrong and we already created a rollback
                        isOk = False
                        Exit For
                    End If
                Next

                If isOk Then
                    trans.Commit()
                Else
                    trans.Rollback()
                End If

            Finally
                ' The connection is closed on every path. An exception in the loop propagates to
                ' the caller without an explicit rollback.
                dbConnection.Close()
                trans = Nothing
                dbConnection = Nothing
            End Try
            Return isOk
        End If
    End Function

    ''' <summary>
    ''' Inserts one fixed charge inside the caller's transaction. An empty item GUID, which
    ''' CreateBillItemGUIDIfNecessary returns for policy 1, makes a new billable item for this
    ''' charge. Only an insert error returns False; an error while creating the item propagates.
    ''' </summary>
    Private Function handleFixedOneTimeRow(ByVal p_basGUID As Guid, ByVal p_cost As Double, ByVal p_bCostGUID As Guid, ByVal p_bItemGUID As Guid, ByVal p_prjGUID As Guid, ByVal p_prjGrpGUID As Guid, ByVal p_prjFileGUID As Guid, ByVal dbHelper As DAOHelper, ByVal dbConnection As System.Data.Common.DbConnection, ByVal p_transaction As System.Data.Common.DbTransaction) As Boolean
        ' create bill item if no billitemguid
        Dim bItemGuid As Guid

        If p_bItemGUID <> Guid.Empty Then
            bItemGuid = p_bItemGUID
        Else
            bItemGuid = CreateBillableItem(p_bCostGUID)
        End If

        Try
            CreateBilledAssignmentItem(p_basGUID, bItemGuid, p_cost, p_prjGUID, p_prjGrpGUID, p_prjFileGUID, dbHelper, dbConnection, p_transaction)
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Resolves the billed assignment through the same cache as the fixed import, chooses a
    ''' billable item according to the cost type's inventory policy and inserts one charge. It
    ''' returns False only when that insert throws.
    ''' </summary>
    Private Function Successfully_OneTime_Imported_Variable(ByVal p_extension As String, ByVal p_bCostGUID As Guid, ByVal p_Cost As Double, ByVal p_prjGUID As Guid, ByVal p_prjGrpGUID As Guid, ByVal p_prjFileGUID As Guid) As Boolean
        'get the billedAssn GUID
        Dim baGUID As Guid
        If BilledAssignmentGUIDDict.Keys.Contains(p_extension) Then
            baGUID = BilledAssignmentGUIDDict(p_extension)
        Else
            baGUID = GetBilledAssnGuid(p_extension)
            ' Cache the baGUID with the directoryNumber key
            BilledAssignmentGUIDDict.Add(p_extension, baGUID)
        End If

        If baGUID = Guid.Empty Then
            Throw New Exception("Directory Number or Circuit, " & p_extension & ", cannot be found.")
        Else
            ' check the policy of the code
            ' 1. Not Applicable 2. Auto-Create Item -> Insert the billed assignment item
            ' 3. Existing item -> Don't insert billassign
            Dim itemGUID As Guid
            Dim billableCodePolicy As Schema.EquipmentServiceType.InventoryPolicy
            billableCodePolicy = inventory_Policy(p_bCostGUID)
            ' Inventory policy 1 creates a new billable item for every imported row.
            If billableCodePolicy = 1 Then
                itemGUID = CreateBillableItem(p_bCostGUID)
            Else
                Dim billableItem As Guid
                ' Other policies reuse the first existing item for the billable cost and create
                ' one only when none exists.
                billableItem = GetBillableItem(p_bCostGUID)
                If billableItem = Guid.Empty Then
                    itemGUID = CreateBillableItem(p_bCostGUID)
                Else
                    itemGUID = billableItem
                End If
            End If

            ' If no item GUID was obtained, nothing is inserted, but the method still returns
            ' True.
            If itemGUID <> Guid.Empty Then
                Try
                    If baGUID <> Guid.Empty Then
                        Dim dbHelper As New DAOHelper
                        Dim dbConnection As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
                        ' Without a transaction, CreateBilledAssignmentItem opens and closes this
                        ' connection itself.
                        CreateBilledAssignmentItem(baGUID, itemGUID, p_Cost, p_prjGUID, p_prjGrpGUID, p_prjFileGUID, dbHelper, dbConnection)
                    End If
                Catch ex As Exception
                    Return False
                End Try
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Finds the billed assignment whose Item_Number_or_Name matches the directory number, skipping
    ''' deleted ones. Number and BillingID types are preferred over Corporate_Card and CalCard. With
    ''' no match it throws instead of returning an empty GUID.
    ''' </summary>
    Private Function GetBilledAssnGuid(ByVal p_dirNumber As String) As Guid
        Using loader = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.BilledAssignment.DTOBasic)()
            loader.SearchStringFieldName = "Item_Number_or_Name"
            Dim bilaList = loader.LoadAll(p_dirNumber)

            ' First pass: the first live match of type Number or BillingID wins.
            For Each baDto In bilaList
                If baDto.DeleteDate.HasValue Then Continue For
                Select Case baDto.ItemType.Value
                    Case DTO.Table.BilledAssignment.ItemType.Number,
                         DTO.Table.BilledAssignment.ItemType.BillingID
                        Return baDto.GUID
                End Select
            Next

            ' Second pass, reached only when the first found nothing: card types.
            For Each baDto In bilaList
                If baDto.DeleteDate.HasValue Then Continue For
                Select Case baDto.ItemType.Value
                    Case DTO.Table.BilledAssignment.ItemType.Corporate_Card,
                         DTO.Table.BilledAssignment.ItemType.CalCard
                        Return baDto.GUID
                End Select
            Next

            Throw New Utilities.UniqueException("Could not find the related billing record for directory number or circuit, " & p_dirNumber)
        End Using
    End Function

    ''' <summary>
    ''' Returns the BilledAssignmentGUID of the first association row found for the GUID. An empty
    ''' GUID or no row gives Guid.Empty. fldSetGUID is built from the BilledAssignmentGUID field, so
    ''' that column is the one searched.
    ''' </summary>
    Private Function Do_GetBillAssGUIDFromSetGUID(ByVal p_setGUID As Guid) As Guid
        If p_setGUID = Guid.Empty Then Return Guid.Empty
        Dim setTable As New Schema.BilledAssignmentSetMainAssoc

        Dim fldBaGUID As String = setTable.Fn(Schema.BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID)
        Dim fldSetGUID As String = setTable.Fn(Schema.BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID)
        Dim srchItem As New Item(fldSetGUID, "=", p_setGUID, DbType.Guid)
        Dim dTable As DataTable = DoSelectWithoutDisplay(setTable.TableName, srchItem, True)
        If dTable.Rows.Count > 0 Then
            Return GuidHelper.ObjectToGuid(dTable.Rows(0)(fldBaGUID))
        End If
        Return Guid.Empty
    End Function

    ''' <summary>
    ''' Returns the GUID of the first cell phone whose Telephone_Number equals the given string, or
    ''' Guid.Empty when none does.
    ''' </summary>
    Private Function Do_GetCellPhoneGUIDFromNumber(ByVal p_dirNumber As String) As Guid
        Dim cellPhoneTable As New Schema.CellPhoneMain
        Dim fldDirNum As String = cellPhoneTable.Fn(Schema.CellPhoneMain.Fields.Telephone_Number)
        Dim fldSetGUID As String = cellPhoneTable.Fn(Schema.CellPhoneMain.Fields.GUID)
        Dim srchItem As New Item(fldDirNum, "=", p_dirNumber, DbType.String)
        Dim dTable As DataTable = DoSelectWithoutDisplay(cellPhoneTable.TableName, srchItem, True)
        If dTable.Rows.Count = 0 Then
            Return Guid.Empty
        Else
            Return GuidHelper.ObjectToGuid(dTable.Rows(0)(fldSetGUID))
        End If

    End Function

    ''' <summary>
    ''' Returns the billed assignment linked to a cell phone through the association table, or
    ''' Guid.Empty when the input is empty or no link exists.
    ''' </summary>
    Private Function Do_GetBillAssGUIDFromCellPhoneGUID(ByVal p_cellGUID As Guid) As Guid
        If p_cellGUID = Guid.Empty Then Return Guid.Empty
        Dim setTable As New Schema.BilledAssignmentCellPhoneAssoc
        Dim fldBaGUID As String = setTable.Fn(Schema.BilledAssignmentCellPhoneAssoc.Fields.BilledAssignmentGUID)
        Dim fldCellGUID As String = setTable.Fn(Schema.BilledAssignmentCellPhoneAssoc.Fields.CellPhoneGUID)
        Dim srchItem As New Item(fldCellGUID, "=", p_cellGUID, DbType.Guid)
        Dim dTable As DataTable = DoSelectWithoutDisplay(setTable.TableName, srchItem, True)
        If dTable.Rows.Count > 0 Then
            Return GuidHelper.ObjectToGuid(dTable.Rows(0)(fldBaGUID))
        End If
        Return Guid.Empty
    End Function
    ' get the billable item guid by billable code guid
    Private Function GetBillableItem(ByVal p_bCostGuid As Guid) As Guid
        ' Returns the first billable item found for the billable cost, or Guid.Empty.
        ' GetBillableItem adds no ordering, so the item returned depends on the database's row
        ' order.
        Dim itemTable As New Schema.EquipmentServiceItem
        Dim fldBillCost As String = itemTable.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID)
        Dim itm As New Item(fldBillCost, "=", p_bCostGuid, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(itemTable.TableName, itm, True)
        If dt.Rows.Count > 0 Then
            Return GuidHelper.ObjectToGuid(dt.Rows(0)("GUID"))
        End If
        Return Guid.Empty
    End Function
    ''' <summary>
    ''' Inserts one billed assignment item. The row gets a new GUID, the given assignment and item,
    ''' the file's default install date, the amount as the adjusted one-time cost, a quantity of 0,
    ''' the import project, group and file links, and IsPriced = 1. With a transaction it runs on
    ''' the caller's open connection; without one it opens and closes the connection itself.
    ''' </summary>
    Private Sub CreateBilledAssignmentItem(ByVal p_billAssignGUID As Guid, ByVal p_billItemGUID As Guid, ByVal p_amount As Double, ByVal p_prjGUID As Guid, ByVal p_prjGrpGUID As Guid, ByVal p_prjFileGUID As Guid, ByVal dbHelper As DAOHelper, ByVal dbConnection As System.Data.Common.DbConnection, Optional ByVal p_transaction As System.Data.Common.DbTransaction = Nothing)
        ' Create the Billed Assignment Item with information from D File, Billable cost file and billable item file
        Dim billItemGuid As Guid = Guid.NewGuid

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim assignItemTable As New Schema.EquipmentServiceAssignedItem
        Dim fldGuid As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID)
        Dim fldAssignGUID As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)
        Dim fldItemGUID As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)
        Dim fldIDate As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.InventoryDate)
        Dim fldOneTimeCost As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost)
        Dim fldNbrOfUnits As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.Quantity)
        Dim fldImpPrjGUID As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID)
        Dim fldImpPrjGrpGUID As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID)
        Dim fldImpPrjFileGUID As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID)
        Dim fldIsPriced As String = assignItemTable.Fn(Schema.EquipmentServiceAssignedItem.Fields.IsPriced)

        ' m_lastDefaultInstallDate was set for the current file's project in
        ' Do_Process_Whole_RawDataRow.
        Dim installDate As DateTime = m_lastDefaultInstallDate


        builder.AddRawSQLText("INSERT INTO " & assignItemTable.TableName)
        builder.AddRawSQLText(" (" & fldGuid & ", " & fldAssignGUID & ", ")
        builder.AddRawSQLText(fldItemGUID & ", " & fldIDate & ", ")
        builder.AddRawSQLText(fldOneTimeCost & ", " & fldNbrOfUnits & ", " & fldImpPrjGUID & ", " & fldImpPrjGrpGUID & ", " & fldImpPrjFileGUID & ", " & fldIsPriced)
        ' The values are written into the SQL text, not as parameters. The date and the amount are
        ' therefore sent in their default string forms under the current culture, and the database
        ' must parse those forms.
        builder.AddRawSQLText(") VALUES ('" & billItemGuid.ToString & "', '")
        builder.AddRawSQLText(p_billAssignGUID.ToString & "', '" & p_billItemGUID.ToString & "', '")
        builder.AddRawSQLText(installDate & "', " & p_amount & ", 0, '" & p_prjGUID.ToString & "', '" & p_prjGrpGUID.ToString & "', '" & p_prjFileGUID.ToString & "', 1) ")
        Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        cmd.Connection = dbConnection
        ' With a transaction the connection is already open and belongs to the caller, so it is
        ' neither opened nor closed here.
        If p_transaction IsNot Nothing Then
            cmd.Transaction = p_transaction
            cmd.ExecuteNonQuery()
        Else
            Try
                dbConnection.Open()
                cmd.ExecuteNonQuery()
            Finally
                dbConnection.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Finds a billable cost by vendor equipment name, then by equipment or service name. If
    ''' neither matches and a default cost type is given, it inserts a new entry using the name for
    ''' both fields and returns its GUID. Otherwise it returns Guid.Empty.
    ''' </summary>
    Private Function ReturnBCostGUID_From_VendorEquipName(ByVal p_vendorEquipName As String, ByVal defaultBillableCostTypeGuid As Guid) As Guid
        Dim srchBuilder As New Item(fldVendEquipName, "=", p_vendorEquipName, DbType.String)
        Dim dt As DataTable = DoSelectWithoutDisplay(schBillable.TableName, srchBuilder, True)
        If dt.Rows.Count > 0 Then
            Return GuidHelper.ObjectToGuid(dt.Rows(0)("GUID"))
        End If

        ' after not found the VendorEuipName, it will search the Billable table by Equipment/Service Name
        srchBuilder = New Item(fldEquipName, "=", p_vendorEquipName, DbType.String)
        ' The second lookup reuses the same value against the equipment or service name column.
        dt = DoSelectWithoutDisplay(schBillable.TableName, srchBuilder, True)
        If dt.Rows.Count > 0 Then
            Return GuidHelper.ObjectToGuid(dt.Rows(0)("GUID"))
        End If

        ' after not found the equipment/service name, if default billable type provided, then create new equipmentservicemain
        If defaultBillableCostTypeGuid <> Guid.Empty Then
            ' create new equipmentservicemain with given guid
            Using insertCommand = New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.EquipmentServiceMain.DTOBasic)()
                ' Once created, the entry is found by the first lookup on later rows with the same
                ' name, so each name is inserted only once.
                Dim newEquipmentServiceMain = insertCommand.NewDTO
                newEquipmentServiceMain.GUID = Guid.NewGuid
                newEquipmentServiceMain.EquipmentorServiceName = p_vendorEquipName
                newEquipmentServiceMain.VendorEquipmentName = p_vendorEquipName
                newEquipmentServiceMain.EquipmentServiceTypeGUID = defaultBillableCostTypeGuid
                newEquipmentServiceMain.Description = "Automatically Added by Vendor Media Import"
                insertCommand.Insert(newEquipmentServiceMain)
                Return newEquipmentServiceMain.GUID
            End Using
        End If
        Return Guid.Empty

    End Function

    ''' <summary>
    ''' Sets Import_Processed to 1 or 0 for one raw row. Either value takes the row out of
    ''' ReturnTopSQLQry, which only selects nulls.
    ''' </summary>
    Private Sub UpdateImportProcessed(ByVal rowGUID As Guid, ByVal tryProcess As Boolean)
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schRawDataRow.TableName & " SET ")
        builder.AddRawSQLText(fldRawProcessed & " = " & CInt(IIf(tryProcess, 1, 0)) & " WHERE ")
        builder.AddSQLExpression(fldRawGUID, "=", rowGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub

    ''' <summary>
    ''' Tags one raw row with the batch GUID so that DeleteImportedRawRecords removes it after its
    ''' batch.
    ''' </summary>
    Private Sub UpdateImportGroupGUID(ByVal rowGUID As Guid, ByVal grpGUID As Guid)
        Dim dbHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schRawDataRow.TableName & " SET ")
        builder.AddRawSQLText(fldRawImportGUID & " = '" & grpGUID.ToString & "' WHERE ")
        builder.AddSQLExpression(fldRawGUID, "=", rowGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub

    ''' <summary>
    ''' Deletes a single raw row by its GUID.
    ''' </summary>
    Private Sub deleteTheRawDataRow(ByVal rawGUID As Guid)
        Dim dbHelper As New DAOHelper
        Dim tableName As String = schRawDataRow.TableName
        Dim builderBase As New DAOHelper.DAOCommandBuilder(dbHelper)
        builderBase.AddRawSQLText("DELETE FROM ")
        builderBase.AddRawSQLText(tableName & " WHERE ")
        builderBase.AddSQLExpression("GUID", "=", rawGUID, DbType.Guid)
        dbHelper.DB.ExecuteNonQuery(builderBase.BuildDbCommand(True))
    End Sub

    ''' <summary>
    ''' Returns the call type name for a call type GUID, or an empty string when no row exists.
    ''' </summary>
    Private Function Get_DefaultCallType(ByVal p_defaultCallTypeGUID As Guid) As String
        Dim callTypeTable As New Schema.UCE_CallTypes
        Dim itm As New Item("GUID", "=", p_defaultCallTypeGUID, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(callTypeTable.TableName, itm, True)
        If dt.Rows.Count > 0 Then
            Dim fldCallTypeName As String = callTypeTable.Fn(Schema.UCE_CallTypes.Fields.Call_Type)
            Return dt.Rows(0)(fldCallTypeName).ToString
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Reads the delimiter value from the template's delimiter row. Any failure, including a
    ''' missing row, returns an empty string, which stops a delimited file from importing.
    ''' </summary>
    Private Function GetDelimeterString(ByVal p_templateRow As DataRow) As String
        Try
            Dim delimGUID As Guid = GuidHelper.ObjectToGuid(p_templateRow(fldTempDelimGUID))
            Dim delimTable As New Schema.VendorMediaImportDelimeter
            Dim itm As New Item("GUID", "=", delimGUID, DbType.Guid)
            Dim dt As DataTable = DoSelectWithoutDisplay(delimTable.TableName, itm, True)
            Dim fldDelim As String = delimTable.Fn(Schema.VendorMediaImportDelimeter.Fields.Value)
            Return dt.Rows(0)(fldDelim).ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Builds mapping entries only for template columns that have a billable cost. Each entry's
    ''' billable item GUID is decided through CreateBillItemGUIDIfNecessary.
    ''' </summary>
    Private Sub Make_Array_BillCostGUID(ByVal tmpTable As DataTable)
        Dim tmpColumn As New Schema.VendorMediaImportTemplateColumn
        Dim index As Integer = 0
        Dim billCostGUID As Guid
        Dim billItemGUID As Guid
        For Each row As DataRow In tmpTable.Rows
            If Not row(fldBillCost) Is DBNull.Value Then
                ReDim Preserve ColMappingArray(index)
                ColMappingArray(index).importColName = CStr(row(fldImpColName))
                ColMappingArray(index).importColIndex = CInt(row(fldColIndex))
                billCostGUID = GuidHelper.ObjectToGuid(row(fldBillCost))
                ColMappingArray(index).billCostGUID = billCostGUID
                billItemGUID = GuidHelper.ObjectToGuid(row(fldBillItem))
                billItemGUID = CreateBillItemGUIDIfNecessary(billCostGUID, billItemGUID)
                ColMappingArray(index).billItemGUID = billItemGUID
                index += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds one fixed charge. The item GUID comes from the first mapping entry with the same
    ''' billable cost, or stays empty when none has it.
    ''' </summary>
    Private Function Make_FixedColMappingStr(ByVal p_bCostGUID As Guid, ByVal p_cost As Double) As ColMappingStr
        Dim result As ColMappingStr
        Dim bItemGUID As Guid = Guid.Empty
        For Each mapItem As ColMappingStr In ColMappingArray
            If mapItem.billCostGUID = p_bCostGUID Then
                bItemGUID = mapItem.billItemGUID
                Exit For
            End If
        Next
        result.billCostGUID = p_bCostGUID
        result.billItemGUID = bItemGUID
        result.cost = p_cost
        Return result
    End Function

    ''' <summary>
    ''' Decides the billable item for a mapped cost column when the mapping is built. Policy 1
    ''' returns Guid.Empty, so each row later creates its own item. Other policies keep the given
    ''' item or create one item now, which all rows then share.
    ''' </summary>
    Private Function CreateBillItemGUIDIfNecessary(ByVal p_billableCostGUID As Guid, ByVal p_billableItemGUID As Guid) As Guid
        Dim billableCodePolicy As Schema.EquipmentServiceType.InventoryPolicy
        billableCodePolicy = inventory_Policy(p_billableCostGUID)

        If billableCodePolicy = 1 Then
            Return Guid.Empty
        Else
            If p_billableItemGUID = Guid.Empty Then
                Return CreateBillableItem(p_billableCostGUID)
            Else
                Return p_billableItemGUID
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes a new status for the file. Completed also stamps Import_Date with the current time,
    ''' so only fully imported files get an import date.
    ''' </summary>
    Private Sub Update_FileStatus(ByVal p_fileGUID As Guid, ByVal status As DTO.Table.VendorMediaImportProjectFile.Status)
        Dim dbHelper As New DAOHelper
        Dim cConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("UPDATE " & schPrjFile.TableName & " SET ")
        builder.AddSQLExpression(fldFileStatus, " = ", status, DbType.Byte)
        If status = DTO.Table.VendorMediaImportProjectFile.Status.Completed Then
            builder.AddCommaToSQLText()
            builder.AddSQLExpression(fldImportDate, " = ", Now, DbType.Date)
        End If
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldFileGUID, "=", p_fileGUID, DbType.Guid)
        Dim dbCommand As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub

    ''' <summary>
    ''' Follows the billable cost to its cost type and returns that type's Inventory_Policy byte as
    ''' the enum. Either lookup throws through Rows(0) when its row is missing.
    ''' </summary>
    Private Function inventory_Policy(ByVal billCostGUID As Guid) As Schema.EquipmentServiceType.InventoryPolicy

        Dim bCostTypeGUID As Guid = GetBCostTypeGUID(billCostGUID)

        Dim bCostTypetbl As New Schema.EquipmentServiceType

        Dim fldPolicy As String = bCostTypetbl.Fn(Schema.EquipmentServiceType.Fields.Inventory_Policy)
        Dim dTable As DataTable = GetBillableCostTypeRow(bCostTypeGUID)
        Return CType(CByte(dTable.Rows(0)(fldPolicy)), Schema.EquipmentServiceType.InventoryPolicy)

    End Function

    ''' <summary>
    ''' Returns the EquipmentServiceTypeGUID of a billable cost row.
    ''' </summary>
    Private Function GetBCostTypeGUID(ByVal bcGUID As Guid) As Guid
        ' input: billCostGUID
        ' output: type GUID from equipment cost table
        Dim dbHelper As New DAOHelper
        Dim dTable As DataTable
        With New Schema.EquipmentServiceMain
            Dim fldTypeGUID As String = .Fn(Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
            dTable = GetBillableCostRow(bcGUID)
            Return GuidHelper.ObjectToGuid(dTable.Rows(0)(fldTypeGUID))
        End With
    End Function

    ' get the row of billcostype table
    Private Function GetBillableCostTypeRow(ByVal bcostTypeGUD As Guid) As DataTable
        ' Returns the cost type rows with the given GUID, possibly none; callers read Rows(0).
        Dim bTypeTbl As New Schema.EquipmentServiceType
        Dim fldIdentGUID As String = bTypeTbl.Fn(Schema.EquipmentServiceType.Fields.GUID)

        Dim itm As New Item(fldIdentGUID, "=", bcostTypeGUD, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(bTypeTbl.TableName, itm, True)

        Return dt
    End Function

    ' get the row of equipment cost table by bcostGUID
    Private Function GetBillableCostRow(ByVal bcostGUD As Guid) As DataTable
        ' Returns the billable cost rows with the given GUID, possibly none; callers read Rows(0).
        Dim bCostTbl As New Schema.EquipmentServiceMain
        Dim fldIdentGUID As String = bCostTbl.Fn(Schema.EquipmentServiceMain.Fields.GUID)
        Dim itm As New Item(fldIdentGUID, "=", bcostGUD, DbType.Guid)
        Dim dt As DataTable = DoSelectWithoutDisplay(bCostTbl.TableName, itm, True)

        Return dt
    End Function

    ''' <summary>
    ''' Inserts a billable item for a billable cost with a new GUID and a total quantity available
    ''' of 0, and returns the new GUID. The insert runs on its own command, outside any transaction.
    ''' </summary>
    Private Function CreateBillableItem(ByVal p_billCostGUID As Guid) As Guid

        Dim billItemGUID As Guid = Guid.NewGuid
        Dim dbHelper As New DAOHelper
        Dim cConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection

        Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)

        Dim fldEquipService As String
        Dim fldBillCost As String
        Dim fldNbrUnits As String
        With New Schema.EquipmentServiceItem
            fldEquipService = .Fn(Schema.EquipmentServiceItem.Fields.GUID)
            fldBillCost = .Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID)
            fldNbrUnits = .Fn(Schema.EquipmentServiceItem.Fields.Total_Quantity_Available)

            builder.AddRawSQLText("INSERT INTO " & .TableName)
            builder.AddRawSQLText(" (" & fldEquipService & ", " & fldBillCost & ", " & fldNbrUnits)
            builder.AddRawSQLText(") VALUES ('")
            ' The GUIDs are written into the SQL text as quoted strings.
            builder.AddRawSQLText(billItemGUID.ToString & "', '" & p_billCostGUID.ToString & "', 0 )")
            Dim dbCommand3 As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
            dbHelper.DB.ExecuteNonQuery(dbCommand3)
        End With
        Return billItemGUID
    End Function

    ''' <summary>
    ''' Chooses the processor from the template's import type byte. Type 0 is a call record import.
    ''' Types 3 to 7 are refused with a message sent to the user. Any other type is a one-time
    ''' import: fixed when some template column has a billable cost, variable otherwise.
    ''' </summary>
    Private Function Decide_MediaImportType(ByVal p_templateRow As DataRow, ByVal p_templateGUID As Guid) As MediaImportTypes

        ' Also stores default_CallType for the call record processor when type 0 has a default
        ' call type.
        Select Case CType(CByte(p_templateRow(fldTempImportType)), DTO.Table.VendorMediaImportTemplate.ImportType)
            Case 0
                ' if default calltype is none, return call type to string empty
                Dim defaultCallTypeGUID As Guid = GuidHelper.ObjectToGuid(p_templateRow(fldTempDefCallTypeGUID))
                ' With no default call type, control reaches the end of the function. A VB
                ' function that ends without Return yields the enum's default value 0,
                ' CallRecord_Import, so both branches give a call record import.
                If defaultCallTypeGUID = Guid.Empty Then
                    default_CallType = String.Empty
                Else
                    default_CallType = Get_DefaultCallType(defaultCallTypeGUID)
                    Return MediaImportTypes.CallRecord_Import
                End If
            ' These exceptions leave Do_Import before any row is read. The file stays in the
            ' Importing status and the exception propagates.
            Case 3
                Throw New ApplicationException("Call charge data is not supported by this import.  Please use the Vendor Invoice Import instead.")
            Case 4
                Throw New ApplicationException("Vendor call data is not supported by this import.  Please use the Vendor Invoice Import instead.")
            Case 5
                Throw New ApplicationException("Vendor recurring charge data is not supported by this import.  Please use the Vendor Invoice Import instead.")
            Case 6
                Throw New ApplicationException("Vendor one time charge data is not supported by this import.  Please use the Vendor Invoice Import instead.")
            Case 7
                Throw New ApplicationException("Vendor recurring charge data is not supported by this import.  Please use the Vendor Invoice Import instead.")
            ' A single template column with a billable cost makes the whole file a fixed import.
            Case Else
                'Fixed Cost Type: If there is a record with BillableCostTypeGUID 
                Dim srch As New Group(SearchOperator.[AND])
                srch.AddItemToSearch(New Item(fldTempColGUID, "=", p_templateGUID, DbType.Guid))
                srch.AddItemToSearch(New Item(fldBillCost, " IS NOT ", DBNull.Value, DbType.Guid))

                Dim dTable As DataTable = DoSelectWithoutDisplay(schTmpColumn.TableName, srch, True)
                If dTable.Rows.Count > 0 Then
                    Return MediaImportTypes.OneTime_FixedEquipment_Import
                End If

                ' Variable Cost Type: Everything else.
                Return MediaImportTypes.OneTime_VariableEquip_Import

        End Select

    End Function


#End Region    'Update

#End Region    '"Methods"

    ''' <summary>
    ''' Check if any vendor media import project files data has been billed
    ''' </summary>
    Private Sub Do_HasEverBeenBilled(ByVal p_modelstate As ModelState)
        ' Reports on the file whose GUID comes under the ProjectGUID key. IsValid is False when no
        ' file has that GUID. Otherwise it reports the file name, whether the file is Completed,
        ' and, for completed files, whether any of its imported data now carries an original
        ' import file link.
        Dim tblPrjFile As New Schema.VendorMediaImportProjectFile
        Dim prjGUID As Guid = GuidHelper.ObjectToGuid(p_modelstate.HashTable("ProjectGUID"))

        Dim fldPrjGUID As String = tblPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID)
        Dim fldPrjFileName As String = tblPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.File_Name)
        Dim fldStatus As String = tblPrjFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Status)

        Dim itm As New Item(fldPrjGUID, "=", prjGUID, DbType.Guid)
        Dim dTable As DataTable = DoSelectWithoutDisplay(tblPrjFile.TableName, itm, True)

        ' Only IsValid is set when the file is missing; the view must not expect the other keys
        ' then.
        If dTable.Rows.Count = 0 Then
            p_modelstate.HashTable.Add("IsValid", False)
        Else
            p_modelstate.HashTable.Add("IsValid", True)
            p_modelstate.HashTable.Add("Name", dTable.Rows(0)(fldPrjFileName).ToString)
            ' Files that are not Completed get IsImported = False and no IsBilled key.
            If CInt(dTable.Rows(0)(fldStatus)) <> DTO.Table.VendorMediaImportProjectFile.Status.Completed Then
                p_modelstate.HashTable.Add("IsImported", False)
            Else
                p_modelstate.HashTable.Add("IsImported", True)
                ' check if imported file getting billed by directory NBR
                Dim tblAssignItem As New Schema.View.EquipmentServiceItemAssignedList
                ' OriginalImportVendorMediaFileGUID is read as an additional view field; rows
                ' where it is not null are the ones counted as billed.
                Dim fldImpPrjFileGUID As String = tblAssignItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID)
                Dim fldOriginalImpFileGUID As String = tblAssignItem.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.OriginalImportVendorMediaFileGUID)
                Dim dbHelper As New DAOHelper
                Dim cConn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
                Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
                builder.AddRawSQLText("SELECT COUNT(*) FROM " & tblAssignItem.ViewName)
                builder.AddNoLock()
                builder.AddRawSQLText(" WHERE ")
                ' The GUID from the ProjectGUID key is matched against each item's import file
                ' column.
                builder.AddSQLExpression(fldImpPrjFileGUID, "=", prjGUID, DbType.Guid)
                builder.AddRawSQLText(" AND ")
                builder.AddSQLExpression(fldOriginalImpFileGUID, " IS NOT ", DBNull.Value, DbType.Guid)
                Dim numDialTone As Integer = CInt(dbHelper.DB.ExecuteScalar(builder.BuildDbCommand(True)))

                ' Reset clears the first statement so the same builder can build the call record
                ' count.
                builder.Reset()

                Dim tblCall As New Schema.CallRecord
                Dim fldImpPrjFileGUIDCall As String = tblCall.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID)
                Dim fldOriginalImpFileGUIDCall As String = tblCall.Fn(Schema.CallRecord.Fields.OriginalVendorMediaImportFileGUID)

                builder.AddRawSQLText("SELECT COUNT(*) FROM " & tblCall.TableName)
                builder.AddNoLock()
                builder.AddRawSQLText(" WHERE ")
                builder.AddSQLExpression(fldImpPrjFileGUIDCall, "=", prjGUID, DbType.Guid)
                builder.AddRawSQLText(" AND ")
                builder.AddSQLExpression(fldOriginalImpFileGUIDCall, " IS NOT ", DBNull.Value, DbType.Guid)
                numDialTone += CInt(dbHelper.DB.ExecuteScalar(builder.BuildDbCommand(True)))

                ' The counts from assigned items and call records are added together, and any
                ' count above zero marks the file as billed.
                p_modelstate.HashTable.Add("IsBilled", numDialTone > 0)
            End If
        End If
    End Sub

    Private m_ModStatRollBack As ModelState

    ''' <summary>
    ''' Roll back the imported vendor oneTime File information
    ''' </summary>
    Private Sub Do_RollBack(ByVal p_modelState As ModelState)
        ' Rolls back the file whose GUID comes under the ProjectGUID key. Its call records and
        ' assigned items are deleted first, then its status and counters are reset. Each step is
        ' its own command, so an error midway leaves the earlier deletes in place.
        Dim prjFileGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        Delete_CallRecord(prjFileGUID)
        Delete_BilledAssignmentItem(prjFileGUID)
        ChangeTheFileStatusToRollBack(prjFileGUID)
    End Sub

    ''' <summary>
    ''' Deletes every call record linked to the file, with the extended timeout because a file can
    ''' have many records.
    ''' </summary>
    Private Sub Delete_CallRecord(ByVal p_prjFileGUID As Guid)
        Dim dbHelper As New DAOHelper
        Dim fldVendorMediaProjectFileGUID As String
        Dim tableName As String

        With New Schema.CallRecord
            fldVendorMediaProjectFileGUID = .Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID)

            tableName = .TableName
        End With

        Dim builderBase As New DAOHelper.DAOCommandBuilder(dbHelper)
        builderBase.AddRawSQLText("DELETE FROM ")
        builderBase.AddRawSQLText(tableName & " WHERE ")
        builderBase.AddSQLExpression(fldVendorMediaProjectFileGUID, "=", p_prjFileGUID, DbType.Guid)

        Dim dbCommand As System.Data.Common.DbCommand = builderBase.BuildDbCommand(True)
        dbCommand.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        dbHelper.DB.ExecuteNonQuery(dbCommand)
    End Sub

    ''' <summary>
    ''' Deletes every billed assignment item linked to the file. Billable items and equipment
    ''' entries created during import are not deleted.
    ''' </summary>
    Private Sub Delete_BilledAssignmentItem(ByVal p_prjFileGUID As Guid)
        Dim dbHelper As New DAOHelper
        Dim fldVendorMediaProjectFileGUID As String
        Dim tableName As String

        With New Schema.EquipmentServiceAssignedItem
            fldVendorMediaProjectFileGUID = .Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID)

            tableName = .TableName
        End With

        Dim builderBase As New DAOHelper.DAOCommandBuilder(dbHelper)
        builderBase.AddRawSQLText("DELETE FROM ")
        builderBase.AddRawSQLText(tableName & " WHERE ")
        builderBase.AddSQLExpression(fldVendorMediaProjectFileGUID, "=", p_prjFileGUID, DbType.Guid)

        Dim dbCommand As System.Data.Common.DbCommand = builderBase.BuildDbCommand(True)
        dbCommand.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        dbHelper.DB.ExecuteNonQuery(dbCommand)

    End Sub

    ''' <summary>
    ''' Sets the file to Roll_Back and zeroes its fail, import and upload counts and its total cost.
    ''' The next import then starts its added totals from zero.
    ''' </summary>
    Private Sub ChangeTheFileStatusToRollBack(ByVal p_prjFileGUID As Guid)
        Dim dbHelper As New DAOHelper
        With New Schema.VendorMediaImportProjectFile
            Dim fldGUID As String = .Fn(Schema.VendorMediaImportProjectFile.Fields.GUID)
            Dim builderBase As New DAOHelper.DAOCommandBuilder(dbHelper)

            builderBase.AddRawSQLText("UPDATE " & .TableName)
            builderBase.AddRawSQLText(" SET ")

            ' Change the status to Roll Back - 6
            builderBase.AddSQLExpression(.Fn(Schema.VendorMediaImportProjectFile.Fields.Status), "=", DTO.Table.VendorMediaImportProjectFile.Status.Roll_Back, DbType.Byte)

            ' Each SET expression after the first needs a comma before it.
            builderBase.AddCommaToSQLText()
            ' Reset Failure Count
            builderBase.AddSQLExpression(.Fn(Schema.VendorMediaImportProjectFile.Fields.Import_Fail_Count), "=", 0, DbType.Int16)

            builderBase.AddCommaToSQLText()
            builderBase.AddSQLExpression(.Fn(Schema.VendorMediaImportProjectFile.Fields.Record_Import_Count), "=", 0, DbType.Int16)

            builderBase.AddCommaToSQLText()
            builderBase.AddSQLExpression(.Fn(Schema.VendorMediaImportProjectFile.Fields.Record_Upload_Count), "=", 0, DbType.Int16)

            builderBase.AddCommaToSQLText()
            ' Reset cost 
            builderBase.AddSQLExpression(.Fn(Schema.VendorMediaImportProjectFile.Fields.Total_Cost), "=", 0, DbType.Decimal)

            builderBase.AddRawSQLText(" WHERE ")
            builderBase.AddSQLExpression(fldGUID, "=", p_prjFileGUID, DbType.Guid)

            dbHelper.DB.ExecuteNonQuery(builderBase.BuildDbCommand(True))

        End With

    End Sub

    ''' <summary>
    ''' Asks the Windows service record for the import manager process to run now. A failure here
    ''' becomes a warning in the model state, not an error.
    ''' </summary>
    Private Sub Do_RunCESForVendorMediaImport(ByVal p_modelstate As ModelState)
        'start the process 
        Try
            Dim winServ As New WindowService
            winServ.SetServiceRecordToRunProcessNow("Vendor Media Import Manager")
        Catch ex As Exception
            AddWarningToModelState(p_modelstate, "Failed to set the Vendor Media Import Manager process to run now.")
        End Try
    End Sub
    ' Check if any imported file button should be hide or disabled while doesn't exist any file with "ready" status
    Private Sub Is_FileExistToImport(ByVal p_modelState As ModelState)
        ' The ProjectGUID key holds the project GUID. The groups of the project are read first,
        ' then each group is checked for a file that is ready.
        Dim groupGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ProjectGUID"))
        ' Check if any project file with "Ready" status 
        Dim tableGrp As New Schema.VendorMediaImportProjectGroup
        Dim fldPrjGrpGUID = tableGrp.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID)
        Dim fldPrjFileGUID As String = tableGrp.Fn(Schema.VendorMediaImportProjectGroup.Fields.GUID)
        Dim itm As New Item(fldPrjGrpGUID, "=", groupGUID, DbType.Guid)
        Dim dTable As DataTable = DoSelectWithoutDisplay(tableGrp.TableName, itm, True)

        ' The first group with a ready file sets IsValid = True and returns. When no group has
        ' one, IsValid = False is added after the loop.
        For Each dRow As DataRow In dTable.Rows
            If DoesFileExist(GuidHelper.ObjectToGuid(dRow(fldPrjFileGUID))) Then
                p_modelState.HashTable.Add("IsValid", True)
                Return
            End If
        Next

        p_modelState.HashTable.Add("IsValid", False)
    End Sub

    ''' <summary>
    ''' Returns True when any file in the group has the Ready_To_Import status. The loop stops at
    ''' the first such file.
    ''' </summary>
    Private Function DoesFileExist(ByVal vmiGrpGUID As Guid) As Boolean
        Dim tableFile As New Schema.VendorMediaImportProjectFile
        Dim fldImpGrpGUID As String = tableFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID)
        Dim fldStatus As String = tableFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Status)
        Dim itm As New Item(fldImpGrpGUID, "=", vmiGrpGUID, DbType.Guid)
        Dim dTable As DataTable = DoSelectWithoutDisplay(tableFile.TableName, itm, True)
        For Each dRow As DataRow In dTable.Rows
            If CByte(dRow(fldStatus)) = DTO.Table.VendorMediaImportProjectFile.Status.Ready_To_Import Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Lists files for the view through DoList_WithSearch with an empty AND group, ordered by
    ''' status and then by newest import date. It stores the display key the view uses to save the
    ''' list, then applies the saved-search handling.
    ''' </summary>
    Private Sub Do_ListImportedByDate(ByVal p_modelState As ModelState)
        Dim iSearchStatus As New Item(fldFileStatus,
                                      "=",
                                      DTO.Table.VendorMediaImportProjectFile.Status.Completed,
                                      DbType.Byte)
        Dim grp As New Group(SearchOperator.[AND])
        Dim key As String = "VendorMediaImportProjectFile.List"
        ' The key is passed to the list call and also stored under LoadOnDemand_DisplayKeyForSave,
        ' so both use the same display.
        Dim dsComp As DataSet = DoList_WithSearch(p_modelState,
                                                  grp,
                                                  key,
                                                  " ORDER BY " & fldFileStatus & ", " & fldImportDate & " DESC")
        p_modelState.HashTable("DataSet") = dsComp
        p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = key
        ' Runs after the DataSet and key are stored in the model state.
        ManageSavedSearches(p_modelState)
    End Sub
End Class
