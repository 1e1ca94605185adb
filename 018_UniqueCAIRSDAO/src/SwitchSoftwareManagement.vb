' Serves switch software data to callers through ModelState hashtables, reading inputs such as
' "GUID" and "DataSet" and returning results under "DataSet" and "ReturnValue". Export and the two
' list/select paths chain requests to child DAOs, and each later request is fed a table merged in
' by an earlier one. Import runs in one transaction: it rewrites imported GUIDs, drops orphan
' custom-field list rows, then writes the tables in a fixed parent-before-child order and commits
' unless "TestOnly" is set. DoUpdate applies a delta DataSet in one transaction, with deletions
' first and then changes and inserts.
Imports Unique.Lib.Model
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.Utilities.Logging
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers

''' <summary>
''' Every operation here builds a child ModelState with an action key, runs it through a child DAO
''' with the same m_UserPrivs, and reads that child's "DataSet" entry back.
''' </summary>
Public Class SwitchSoftwareManagement
    Inherits DAOBase

    Public Sub New()
        ' MyBase.New must be the first statement, so its configuration comes from a Shared
        ' function, since no instance method can run before it.
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Pairs the Common.Actions.SwitchSoftwareManagement action set with the name
    ''' "SwitchSoftwareManagement", which the three custom action keys below use as their prefix.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New Common.Actions.SwitchSoftwareManagement, "SwitchSoftwareManagement")
        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' The whole action key string is compared, so a key that differs in any part falls through
        ' to the base class handling.
        Select Case p_modelState.ActionKey
            Case "SwitchSoftwareManagement.LIST.ExportSoftware" : Do_Export(p_modelState)
            Case "SwitchSoftwareManagement.UPDATE.ImportSoftware" : Do_ImportSoftware(p_modelState)
            Case "SwitchSoftwareManagement.SELECT.SelectDetails" : Do_SelectDetails(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The steps run in this order because each request after the association step reads a table
    ''' that an earlier merge put into v_DataSet.
    ''' </summary>
    Private Sub Do_Export(p_modState As ModelState)

        Dim SwitchSoftwareGUID As Object = p_modState.HashTable("GUID")
        ' A missing "GUID" entry gives Guid.Empty, because Nothing assigned to a Guid is its
        ' default value. A value that is present but not a Guid makes CType throw.
        Dim v_SwitchSoftwareGUID As Guid = If(SwitchSoftwareGUID Is Nothing, Nothing, CType(SwitchSoftwareGUID, Guid))

        Dim v_DataSet As DataSet

        Dim v_ModState_SwitchSoftwareLoad As New Utilities.ModelState("SwitchSoftwareLoad.LIST")
        v_ModState_SwitchSoftwareLoad.HashTable.Add("GUID", v_SwitchSoftwareGUID)
        Dim v_SwitchSoftwareLoad_Process As New DAO.SwitchSoftwareLoad

        v_SwitchSoftwareLoad_Process.ProcessRequest(v_ModState_SwitchSoftwareLoad, m_UserPrivs)
        ' The software load result becomes the DataSet that every later result is merged into.
        v_DataSet = CType(v_ModState_SwitchSoftwareLoad.HashTable("DataSet"), DataSet)

        Dim v_ModState_SwitchFeatureSoftwareAssoc As New Utilities.ModelState("SwitchFeatureSoftwareAssoc.LIST.GetDataForExport")
        v_ModState_SwitchFeatureSoftwareAssoc.HashTable.Add("GUID", v_SwitchSoftwareGUID)
        Dim v_SwitchFeatureSoftwareAssoc_Process As New SwitchFeatureSoftwareAssoc

        v_SwitchFeatureSoftwareAssoc_Process.ProcessRequest(v_ModState_SwitchFeatureSoftwareAssoc, m_UserPrivs)
        v_DataSet.Merge(CType(v_ModState_SwitchFeatureSoftwareAssoc.HashTable("DataSet"), DataSet))

        Dim v_ModState_SwitchFeatureCode As New Utilities.ModelState("SwitchFeatureCode.LIST.GetDataForExport")
        ' Feature codes are selected from the association rows, so this step passes the merged
        ' table and not the GUID.
        v_ModState_SwitchFeatureCode.HashTable.Add("DataTable", v_DataSet.Tables(Schema.SwitchFeatureSoftwareAssociation.TblName))
        Dim v_SwitchFeatureCode_Process As New SwitchFeatureCode

        v_SwitchFeatureCode_Process.ProcessRequest(v_ModState_SwitchFeatureCode, m_UserPrivs)
        v_DataSet.Merge(CType(v_ModState_SwitchFeatureCode.HashTable("DataSet"), DataSet))

        Dim v_ModState_SwitchFeatureCodeCustomField As New Utilities.ModelState("SwitchFeatureCodeCustomField.LIST.GetDataForExport")
        ' DataTableCollection returns Nothing for a missing name, so if no SwitchFeatureCode table
        ' was merged, this child request receives Nothing.
        v_ModState_SwitchFeatureCodeCustomField.HashTable.Add("DataTable", v_DataSet.Tables("SwitchFeatureCode"))
        Dim v_SwitchFeatureCodeCustomField_Process As New SwitchFeatureCodeCustomField

        v_SwitchFeatureCodeCustomField_Process.ProcessRequest(v_ModState_SwitchFeatureCodeCustomField, m_UserPrivs)
        v_DataSet.Merge(CType(v_ModState_SwitchFeatureCodeCustomField.HashTable("DataSet"), DataSet))

        Dim v_ModState_SwitchFeatureCodeCustomFldList As New Utilities.ModelState("SwitchFeatureCodeCustomFldList.LIST.GetDataForExport")
        ' The list entries are keyed off the custom field table merged just above, so this step
        ' must stay after that one.
        v_ModState_SwitchFeatureCodeCustomFldList.HashTable.Add("DataTable", v_DataSet.Tables("SwitchFeatureCodeCustomField"))
        Dim v_SwitchFeatureCodeCustomFldList_Process As New SwitchFeatureCodeCustomFldList

        v_SwitchFeatureCodeCustomFldList_Process.ProcessRequest(v_ModState_SwitchFeatureCodeCustomFldList, m_UserPrivs)
        v_DataSet.Merge(CType(v_ModState_SwitchFeatureCodeCustomFldList.HashTable("DataSet"), DataSet))

        Dim v_ModState_SwitchFeature As New Utilities.ModelState("SwitchFeature.LIST.GetDataForExport")
        ' Features and, in the next step, dependencies are both keyed off the SwitchFeatureCode
        ' table, not off the features.
        v_ModState_SwitchFeature.HashTable.Add("DataTable", v_DataSet.Tables("SwitchFeatureCode"))
        Dim v_SwitchFeature_Process As New SwitchFeature

        v_SwitchFeature_Process.ProcessRequest(v_ModState_SwitchFeature, m_UserPrivs)
        v_DataSet.Merge(CType(v_ModState_SwitchFeature.HashTable("DataSet"), DataSet))

        Dim v_ModState_SwitchFeatureDependency As New Utilities.ModelState("SwitchFeatureDependency.LIST.GetDataForExport")
        v_ModState_SwitchFeatureDependency.HashTable.Add("DataTable", v_DataSet.Tables("SwitchFeatureCode"))
        Dim v_SwitchFeatureDependency_Proccess As New SwitchFeatureDependency

        v_SwitchFeatureDependency_Proccess.ProcessRequest(v_ModState_SwitchFeatureDependency, m_UserPrivs)
        v_DataSet.Merge(CType(v_ModState_SwitchFeatureDependency.HashTable("DataSet"), DataSet))

        'remove non translated values
        For i As Integer = v_DataSet.Tables.Count - 1 To 0 Step -1
            If v_DataSet.Tables(i).TableName.Contains("DropDown_") Then v_DataSet.Tables.RemoveAt(i)
        Next

        p_modState.HashTable.Add("DataSet", v_DataSet)

    End Sub

    ''' <summary>
    ''' Expects the import DataSet under "DataSet". UpdateGUIDOrKeyFields and
    ''' RemoveOrphanChildRecords read it from the model state again, so they work on this same
    ''' object.
    ''' </summary>
    Private Sub Do_ImportSoftware(ByVal p_modelState As ModelState)
        Dim v_DataSet As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        Dim h As New DAOHelper()
        ' Using disposes the connection on every exit, including the Exit Sub after a failed table
        ' and the rethrow from Catch.
        Using v_conn = h.DB.CreateConnection
            Dim v_Trans As DbTransaction = Nothing
            Dim v_result As Boolean = True

            Try
                v_conn.Open()
                v_Trans = v_conn.BeginTransaction

                ' helperResults collects per-table outcomes from the helper calls. Its table is
                ' put into "SecondaryDataset" before any work starts, so it is in the model state
                ' even when a later step throws.
                Dim helperResults As New ImportCoreData.Results()

                Dim v_DataSet_Results As New DataSet()


                v_DataSet_Results.Tables.Add(DirectCast(helperResults, TableHelperGenericBase(Of IClsDataDefinition)).Table)

                p_modelState.HashTable("SecondaryDataset") = v_DataSet_Results

                ' GUIDs are rewritten before orphan removal and before writing, so that the
                ' written rows and the lookup rows use the rewritten keys.
                Me.UpdateGUIDOrKeyFields(p_modelState, helperResults, v_Trans, v_conn)

                'At this point we have the functional data in V_DATASET and the GUIDs have been replaced.

                'now let's remove all the recordsthat do not have parent records. 
                RemoveOrphanChildRecords(p_modelState, helperResults)

                'Here we will ensure the the CoreDataItems are in the database already to be linked to.
                Dim ht = Me.GetTableNamesOrder()
                ' SwitchFeatureSection comes second in the order, so _SectionsDictionary is built
                ' before the feature tables that receive it. A table missing from the DataSet is
                ' passed to UpdateTable as Nothing.
                For Each tableName In ht
                    Dim tbl = v_DataSet.Tables(tableName)

                    If tableName = "SwitchFeatureSection" Then
                        ' If no section table was imported, _SectionsDictionary keeps whatever it
                        ' already held, which is Nothing on a new instance.
                        If tbl IsNot Nothing Then
                            v_result = BuildSectionsDictionary(tbl, v_Trans)

                        Else
                            'we have no sections information
                        End If
                    Else
                        v_result = ImportCoreDataHelper.UpdateTable(tableName, tbl, v_conn, v_Trans, helperResults, _SectionsDictionary)
                    End If

                    ' The first failing table rolls back everything written so far. "ReturnValue"
                    ' then holds the String "False", while success stores the Boolean v_result.
                    If v_result = False Then
                        'one failed... come back.
                        'error result.
                        v_Trans.Rollback()
                        p_modelState.HashTable.Add("ReturnValue", Boolean.FalseString)
                        ' Exit Sub still runs the Finally block and the end of the Using, so the
                        ' connection is closed.
                        Exit Sub
                    End If

                Next

                ' CBool(Nothing) is False, so a missing "TestOnly" key commits. With TestOnly
                ' true, the writes are never committed, but "ReturnValue" is still set.
                If Not CBool(p_modelState.HashTable("TestOnly")) Then
                    v_Trans.Commit()
                End If

                p_modelState.HashTable.Add("ReturnValue", v_result)

            Catch ex As Exception
                ' If Open itself threw, the connection is not open and no rollback is attempted.
                If v_conn.State = ConnectionState.Open Then
                    v_Trans.Rollback()
                End If
                p_modelState.HashTable.Add("ReturnValue", Boolean.FalseString)
                ' The failure flag and the exception are stored on the model state before the
                ' rethrow, so a caller that catches can still read both.
                p_modelState.Exception = ex
                Throw ex
            Finally
                If v_conn.State = ConnectionState.Open Then v_conn.Close()
            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Maps an imported section GUID to the GUID of the existing section with the same manufacturer
    ''' identifier. It lives on the instance between calls and is handed to UpdateTable for every
    ''' non-section table.
    ''' </summary>
    Private Property _SectionsDictionary As Dictionary(Of Guid, Guid)

    ''' <summary>
    ''' Returns False instead of throwing on any exception, so the caller rolls back the import.
    ''' Example: imported section A has identifier X, and an existing section E also has X, so the
    ''' dictionary gets A → E. An imported B with no match is inserted with its own GUID and gets no
    ''' entry.
    ''' </summary>
    Private Function BuildSectionsDictionary(ByVal sectionsTable As DataTable, ByVal p_trans As System.Data.Common.DbTransaction) As Boolean
        Try

            Me._SectionsDictionary = New Dictionary(Of Guid, Guid)

            ' "WHERE 1=1" fetches every existing section, and each imported row is matched against
            ' that whole list in memory.
            Dim dictSections = Unique.Lib.Model.Display.CairsSqlServerDB.Record(Of Unique.Lib.Model.Display.SwitchFeatureSection).FetchSimple("WHERE 1=1")

            Dim v_sectionList = Unique.CoreBase.DTO.Transfer.From.DataTable(Of Unique.DTO.Table.SwitchFeatureSection.DTOBasic)(sectionsTable)

            For Each hw In v_sectionList
                Dim s = From cairs In dictSections
                        Where cairs.Manufacturer_Section_Identifier = hw.ManufacturerSectionIdentifier
                If s.Any Then
                    Me._SectionsDictionary(hw.GUID) = s.First.GUID
                Else
                    ' The Insert call is not given p_trans.
                    Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of Unique.DTO.Table.SwitchFeatureSection.DTOBasic).Insert(hw)
                End If

            Next

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Each of the four types goes through the shared helper with Me. Only the SwitchFeatureCode
    ''' pass has its old→new GUID map kept, and that map is written to the lookup table right away.
    ''' </summary>
    Private Sub UpdateGUIDOrKeyFields(ByVal p_modelState As ModelState, ByVal p_helperResults As ImportCoreData.Results, ByVal p_trans As DbTransaction, ByVal p_conn As DbConnection)

        'start with items in the lowest levels as their parent GUIDS may be in the current table and their GUIDS get updated.
        Dim arr(3) As Type
        arr(0) = GetType(Common.Helpers.Features.SwitchSoftwareLoad)
        arr(1) = GetType(Common.Helpers.Features.SwitchFeature)
        arr(2) = GetType(Common.Helpers.Features.SwitchFeatureCode)
        arr(3) = GetType(Common.Helpers.Features.SwitchFeatureCodeCustomField)

        For Each type In arr
            Dim guidsTransferred = ImportCoreDataHelper.UpdateGUIDOrKeyFields(p_modelState, p_helperResults, type, Me)

            If type Is GetType(Common.Helpers.Features.SwitchFeatureCode) Then
                Update_ImportCoreDataSwitchFeatureCodeLookup(guidsTransferred, p_trans, p_conn, p_helperResults)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Writes one lookup row per entry of p_CodeGUIDChanges. Each row gets a fresh GUID of its own
    ''' and pairs the imported code GUID with the existing one. An empty map still sends an empty
    ''' table to UpdateTable.
    ''' </summary>
    Private Sub Update_ImportCoreDataSwitchFeatureCodeLookup(ByVal p_CodeGUIDChanges As Dictionary(Of Guid, Guid), ByVal p_Trans As DbTransaction,
                                                             ByVal p_Conn As DbConnection, ByVal p_helperResults As ImportCoreData.Results)

        Dim v_schema As New ImportCoreDataSwitchFeatureCodeLookup
        ' The table is built from the schema object, so the column names match what v_schema.Fn
        ' returns below.
        Dim v_Table As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(v_schema)

        For Each v_guid In p_CodeGUIDChanges.Keys
            Dim v_newRow As DataRow = v_Table.NewRow
            v_newRow(v_schema.Fn(ImportCoreDataSwitchFeatureCodeLookup.Fields.GUID)) = Guid.NewGuid
            v_newRow(v_schema.Fn(ImportCoreDataSwitchFeatureCodeLookup.Fields.ImportedSwitchFeatureCodeGUID)) = v_guid
            v_newRow(v_schema.Fn(ImportCoreDataSwitchFeatureCodeLookup.Fields.ExistingSwitchFeatureCodeGUID)) = p_CodeGUIDChanges(v_guid)
            v_Table.Rows.Add(v_newRow)

        Next

        ' No sections dictionary is passed. A failure throws, and Do_ImportSoftware's Catch then
        ' rolls back the whole import transaction.
        If Not ImportCoreDataHelper.UpdateTable(v_schema.TableName, v_Table, p_Conn, p_Trans, p_helperResults, Nothing) Then
            Throw New InvalidOperationException("The feature code lookup rows could not be written.")
        End If

    End Sub
    ''' <summary>
    ''' Group the order of tables (by name) insertions so the forign keys do not fail.
    ''' </summary>
    Private Function GetTableNamesOrder() As String()

        ' SwitchSoftwareLoad is written first and SwitchFeatureDependency last. Adding a table
        ' means placing it after every table it refers to.
        Dim p_DependencyOrder As String() = {"SwitchSoftwareLoad", "SwitchFeatureSection",
                                            "SwitchFeature", "SwitchFeatureCode", Schema.SwitchFeatureSoftwareAssociation.TblName,
                                              "SwitchFeatureCodeCustomField", "SwitchFeatureCodeCustomFldList", "SwitchFeatureDependency"}
        Return p_DependencyOrder

    End Function

    ''' <summary>
    ''' For a software GUID, loads its association rows and then the feature codes they name. It
    ''' then merges the INSERT.BEGIN results of three child DAOs, which get no GUID or search group
    ''' and so are not tied to this software load.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)

        Dim v_DataSet As DataSet
        Dim v_SwitchFeatureSoftwareAssoc_Process As New DAO.SwitchFeatureSoftwareAssoc

        Dim v_ModState_SwitchFeatureSoftwareAssoc As New Utilities.ModelState("SwitchFeatureSoftwareAssoc.LIST")
        v_ModState_SwitchFeatureSoftwareAssoc.HashTable.Add("GUID", p_modelState.HashTable("GUID"))
        v_SwitchFeatureSoftwareAssoc_Process.ProcessRequest(v_ModState_SwitchFeatureSoftwareAssoc, m_UserPrivs)
        v_DataSet = CType(v_ModState_SwitchFeatureSoftwareAssoc.HashTable("DataSet"), DataSet)

        ' OR-joins one equality per association row. Rows with code GUIDs a, b and c give GUID = a
        ' OR GUID = b OR GUID = c. With no association rows, the group is passed empty.
        Dim v_Group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[OR])
        For Each v_datarow As DataRow In v_DataSet.Tables(Schema.SwitchFeatureSoftwareAssociation.TblName).Rows
            v_Group.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SwitchFeatureCode.Fields.GUID.ToString, "=", v_datarow(Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID.ToString), DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        Next

        Dim _SwitchFeatureCode As New SwitchFeatureCode

        Dim _MState_SwitchFeatureCode_ListBySoftwareLoad As New Utilities.ModelState("SwitchFeatureCode.LIST.ListBySoftwareLoad")
        _MState_SwitchFeatureCode_ListBySoftwareLoad.HashTable.Add("SearchGroup", v_Group)
        _SwitchFeatureCode.ProcessRequest(_MState_SwitchFeatureCode_ListBySoftwareLoad, m_UserPrivs)
        v_DataSet.Merge(CType(_MState_SwitchFeatureCode_ListBySoftwareLoad.HashTable("DataSet"), DataSet))

        Dim _SwitchFeatureCodeCustomField As New SwitchFeatureCodeCustomField
        Dim _MState_SwitchFeatureCodeCustomField_Insert As New Utilities.ModelState("SwitchFeatureCodeCustomField.INSERT.BEGIN")
        _SwitchFeatureCodeCustomField.ProcessRequest(_MState_SwitchFeatureCodeCustomField_Insert, m_UserPrivs)
        v_DataSet.Merge(CType(_MState_SwitchFeatureCodeCustomField_Insert.HashTable("DataSet"), DataSet))

        Dim _SwitchFeatureCodeCustomFldList As New SwitchFeatureCodeCustomFldList
        Dim _MState_SwitchFeatureCodeCustomFldList_Insert As New Utilities.ModelState("SwitchFeatureCodeCustomFldList.INSERT.BEGIN")
        _SwitchFeatureCodeCustomFldList.ProcessRequest(_MState_SwitchFeatureCodeCustomFldList_Insert, m_UserPrivs)
        v_DataSet.Merge(CType(_MState_SwitchFeatureCodeCustomFldList_Insert.HashTable("DataSet"), DataSet))

        Dim _SwitchFeatureDependency As New SwitchFeatureDependency
        Dim _MState_SwitchFeatureDependency_Insert As New Utilities.ModelState("SwitchFeatureDependency.INSERT.BEGIN")
        _SwitchFeatureDependency.ProcessRequest(_MState_SwitchFeatureDependency_Insert, m_UserPrivs)
        v_DataSet.Merge(CType(_MState_SwitchFeatureDependency_Insert.HashTable("DataSet"), DataSet))

        p_modelState.HashTable.Add("DataSet", v_DataSet)

    End Sub

    ''' <summary>
    ''' For one feature code GUID, collects the code, its custom fields, their list entries and its
    ''' dependencies into a new DataSet. Each query filters on that GUID except the list-entry
    ''' query, which filters on the custom field GUIDs found before it.
    ''' </summary>
    Private Sub Do_SelectDetails(ByVal p_modelState As ModelState)

        Dim SwitchFeatureCodeGuid As Object = p_modelState.HashTable("GUID")
        ' A missing "GUID" becomes Guid.Empty, the same as in Do_Export, and every search below
        ' then filters on that value.
        Dim v_SwitchFeatureCodeGUID As Guid = If(SwitchFeatureCodeGuid Is Nothing, Nothing, CType(SwitchFeatureCodeGuid, Guid))

        Dim v_ReturnDS As New DataSet

        'Let's get details about this particular switch feature code.
        Dim v_SearchGroup_SwitchFeatureCode_ByCode As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        v_SearchGroup_SwitchFeatureCode_ByCode.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SwitchFeatureCode.Fields.GUID.ToString, "=", v_SwitchFeatureCodeGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        Dim _SwitchFeatureCode As New SwitchFeatureCode
        Dim _MState_SwitchFeatureCode_ListBySoftwareLoad As New Utilities.ModelState("SwitchFeatureCode.LIST.ListBySoftwareLoad")
        ' ListBySoftwareLoad reads its group under "SearchGroup", while the plain LIST requests
        ' below read "SearchController_SearchGroup". The key has to match the action being called.
        _MState_SwitchFeatureCode_ListBySoftwareLoad.HashTable.Add("SearchGroup", v_SearchGroup_SwitchFeatureCode_ByCode)
        _SwitchFeatureCode.ProcessRequest(_MState_SwitchFeatureCode_ListBySoftwareLoad, m_UserPrivs)
        v_ReturnDS.Merge(CType(_MState_SwitchFeatureCode_ListBySoftwareLoad.HashTable("DataSet"), DataSet))


        Dim v_SearchGroup_SwitchFeatureCodeCustomField As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        v_SearchGroup_SwitchFeatureCodeCustomField.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SwitchFeatureCodeCustomField.Fields.SwitchFeatureCodeGUID.ToString, "=", v_SwitchFeatureCodeGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        Dim _SwitchFeatureCodeCustomField As New SwitchFeatureCodeCustomField
        Dim _MState_SwitchFeatureCodeCustomField_List As New Utilities.ModelState("SwitchFeatureCodeCustomField.LIST")
        _MState_SwitchFeatureCodeCustomField_List.HashTable.Add("SearchController_SearchGroup", v_SearchGroup_SwitchFeatureCodeCustomField)
        _SwitchFeatureCodeCustomField.ProcessRequest(_MState_SwitchFeatureCodeCustomField_List, m_UserPrivs)
        v_ReturnDS.Merge(CType(_MState_SwitchFeatureCodeCustomField_List.HashTable("DataSet"), DataSet))

        ' OR-joins the custom field GUIDs. Two fields f1 and f2 give CustomFieldGUID = f1 OR
        ' CustomFieldGUID = f2.
        Dim v_SearchGroup_SwitchFeatureCodeCustomFldList As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[OR])
        ' The loop reads Rows directly, so it relies on the custom field request having merged a
        ' table with this exact name.
        For Each v_datarow As DataRow In v_ReturnDS.Tables("SwitchFeatureCodeCustomField").Rows
            v_SearchGroup_SwitchFeatureCodeCustomFldList.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SwitchFeatureCodeCustomFieldList.Fields.SwitchFeatureCodeCustomFieldGUID.ToString, "=", v_datarow(Schema.SwitchFeatureCodeCustomField.Fields.GUID.ToString), DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        Next

        Dim _SwitchFeatureCodeCustomFldList As New SwitchFeatureCodeCustomFldList
        Dim _MState_SwitchFeatureCodeCustomFldList_List As Utilities.ModelState

        ' With no custom fields there is nothing to filter on. No list search is issued, and the
        ' INSERT.BEGIN result is merged instead.
        If v_SearchGroup_SwitchFeatureCodeCustomFldList.Items.Count > 0 Then
            _MState_SwitchFeatureCodeCustomFldList_List = New Utilities.ModelState("SwitchFeatureCodeCustomFldList.LIST")
            _MState_SwitchFeatureCodeCustomFldList_List.HashTable.Add("SearchController_SearchGroup", v_SearchGroup_SwitchFeatureCodeCustomFldList)
        Else
            _MState_SwitchFeatureCodeCustomFldList_List = New Utilities.ModelState("SwitchFeatureCodeCustomFldList.INSERT.BEGIN")
        End If
        _SwitchFeatureCodeCustomFldList.ProcessRequest(_MState_SwitchFeatureCodeCustomFldList_List, m_UserPrivs)
        v_ReturnDS.Merge(CType(_MState_SwitchFeatureCodeCustomFldList_List.HashTable("DataSet"), DataSet))

        Dim _SwitchFeatureDependency As New SwitchFeatureDependency
        Dim _MState_SwitchFeatureDependency_List As New Utilities.ModelState("SwitchFeatureDependency.LIST")
        Dim v_SearchGroup_SwitchFeatureDependency As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        v_SearchGroup_SwitchFeatureDependency.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SwitchFeatureDependency.Fields.CodeGuid.ToString, "=", v_SwitchFeatureCodeGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        _MState_SwitchFeatureDependency_List.HashTable.Add("SearchController_SearchGroup", v_SearchGroup_SwitchFeatureDependency)
        _SwitchFeatureDependency.ProcessRequest(_MState_SwitchFeatureDependency_List, m_UserPrivs)
        v_ReturnDS.Merge(CType(_MState_SwitchFeatureDependency_List.HashTable("DataSet"), DataSet))


        p_modelState.HashTable.Add("DataSet", v_ReturnDS)

    End Sub

    ''' <summary>
    ''' Applies the delta DataSet by row state in one transaction. Deletions go children first
    ''' (associations, dependencies, list entries, custom fields), then all code changes, then added
    ''' or modified children, and new associations come last. All five tables must be present in the
    ''' delta.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)

        Dim v_dsDelta As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        Dim h As New DAOHelper()
        Dim v_conn As DbConnection = Nothing
        Dim v_trans As DbTransaction = Nothing
        Dim v_DAO As DAOBase
        Dim v_MState As ModelState

        Dim v_ds As DataSet

        Try

            v_conn = h.DB.CreateConnection
            v_conn.Open()
            v_trans = v_conn.BeginTransaction

            ' GetChanges returns Nothing when no row is in the requested state, and this check
            ' uses that to skip the step.
            If v_dsDelta.Tables(Schema.SwitchFeatureSoftwareAssociation.TblName).GetChanges(DataRowState.Deleted) Is Nothing Then
                'nothing to do
            Else
                ' Every child DAO is built with v_trans, so all of its writes join this one
                ' transaction and the single commit or rollback below.
                v_DAO = New SwitchFeatureSoftwareAssoc(v_trans)
                v_MState = New ModelState("SwitchFeatureSoftwareAssoc.DELETE")
                v_ds = New DataSet
                ' GetChanges returns a copy, and the copy can join the new DataSet, which the
                ' original table cannot do while it belongs to v_dsDelta.
                v_ds.Tables.Add(v_dsDelta.Tables(Schema.SwitchFeatureSoftwareAssociation.TblName).GetChanges(DataRowState.Deleted))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            'BEGIN 42139

            If v_dsDelta.Tables("SwitchFeatureDependency").GetChanges(DataRowState.Deleted) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureDependency(v_trans)
                v_MState = New ModelState("SwitchFeatureDependency.DELETE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureDependency").GetChanges(DataRowState.Deleted))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If
            'END 42139


            'First the Custom Fields are removed from the parents (Code or Column) and then the Custom Fields are larger collection of Code/CustomField
            If v_dsDelta.Tables("SwitchFeatureCodeCustomFldList").GetChanges(DataRowState.Deleted) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureCodeCustomFldList(v_trans)
                ' Deleted list entries go through the UPDATE action, and the table sent holds only
                ' Deleted rows.
                v_MState = New ModelState("SwitchFeatureCodeCustomFldList.UPDATE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureCodeCustomFldList").GetChanges(DataRowState.Deleted))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            If v_dsDelta.Tables("SwitchFeatureCodeCustomField").GetChanges(DataRowState.Deleted) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureCodeCustomField(v_trans)
                v_MState = New ModelState("SwitchFeatureCodeCustomField.UPDATE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureCodeCustomField").GetChanges(DataRowState.Deleted))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If


            ' Codes send every kind of change in one pass. This step comes after the child
            ' deletions and before the child inserts and modifications.
            If v_dsDelta.Tables("SwitchFeatureCode").GetChanges Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureCode(v_trans)
                v_MState = New ModelState("SwitchFeatureCode.UPDATE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureCode").GetChanges())

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            ' Added and Modified are OR-combined flags, so one GetChanges call returns both kinds
            ' of rows.
            If v_dsDelta.Tables("SwitchFeatureCodeCustomField").GetChanges(DataRowState.Added Or DataRowState.Modified) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureCodeCustomField(v_trans)
                v_MState = New ModelState("SwitchFeatureCodeCustomField.UPDATE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureCodeCustomField").GetChanges(DataRowState.Added Or DataRowState.Modified))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            If v_dsDelta.Tables("SwitchFeatureCodeCustomFldList").GetChanges(DataRowState.Added Or DataRowState.Modified) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureCodeCustomFldList(v_trans)
                v_MState = New ModelState("SwitchFeatureCodeCustomFldList.UPDATE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureCodeCustomFldList").GetChanges(DataRowState.Added Or DataRowState.Modified))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            If v_dsDelta.Tables("SwitchFeatureDependency").GetChanges(DataRowState.Added Or DataRowState.Modified) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureDependency(v_trans)
                v_MState = New ModelState("SwitchFeatureDependency.UPDATE")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables("SwitchFeatureDependency").GetChanges(DataRowState.Added Or DataRowState.Modified))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            ' Only added association rows are sent. Modified association rows are not sent in any
            ' step.
            If v_dsDelta.Tables(Schema.SwitchFeatureSoftwareAssociation.TblName).GetChanges(DataRowState.Added) Is Nothing Then
                'nothing to do
            Else
                v_DAO = New SwitchFeatureSoftwareAssoc(v_trans)
                v_MState = New ModelState("SwitchFeatureSoftwareAssoc.INSERT")
                v_ds = New DataSet
                v_ds.Tables.Add(v_dsDelta.Tables(Schema.SwitchFeatureSoftwareAssociation.TblName).GetChanges(DataRowState.Added))

                v_MState.HashTable.Add("DataSet", v_ds)
                v_DAO.ProcessRequest(v_MState, m_UserPrivs)

            End If

            ' The single commit covers every step. An exception in any step rolls all of them back
            ' in Catch.
            v_trans.Commit()

        Catch ex As Exception
            If v_trans IsNot Nothing Then v_trans.Rollback()
            Throw ex
        Finally
            ' The connection and transaction are disposed by hand here, where the import path uses
            ' Using.
            If v_trans IsNot Nothing Then
                v_trans.Dispose()
            End If
            If v_conn IsNot Nothing Then
                If v_conn.State = ConnectionState.Open Then v_conn.Close()
                v_conn.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Passes the custom field table as the parent and the list table as the child, together with
    ''' the parent key column and the child's foreign key column, so the helper can drop list rows
    ''' whose parent field is absent. Outcomes go into helperResults.
    ''' </summary>
    Private Sub RemoveOrphanChildRecords(ByVal p_modelState As Utilities.ModelState, ByVal helperResults As ImportCoreData.Results)
        Dim v_dsDelta As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        Dim v_SwitchFeatureCodeCustomField As New Schema.SwitchFeatureCodeCustomField
        Dim v_SwitchFeatureCodeCustomFieldList As New Schema.SwitchFeatureCodeCustomFieldList

        'Here we must remove records from the customfieldlist tables if they are no longer referenced by customfields

        ImportCoreDataHelper.RemoveOrphanChildRecords(v_dsDelta.Tables(v_SwitchFeatureCodeCustomField.TableName),
                           v_dsDelta.Tables(v_SwitchFeatureCodeCustomFieldList.TableName),
                           v_dsDelta.Tables("SwitchFeatureCodeCustomField").Columns(v_SwitchFeatureCodeCustomField.Fn(Schema.SwitchFeatureCodeCustomField.Fields.GUID)),
                           v_dsDelta.Tables("SwitchFeatureCodeCustomFldList").Columns(v_SwitchFeatureCodeCustomFieldList.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.SwitchFeatureCodeCustomFieldGUID)),
                           helperResults)

    End Sub

End Class
