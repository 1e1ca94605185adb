' Gathers one set type and its related rows for export, following at most one base set type link.
' An export action stores a new DataSet under "DataSet" and passes the "GUID" entry to the per-set
' routine. That routine loads the set type's own row and its switch type, button, image, virtual
' button, virtual button feature and expansion module rows into a private DataSet held by a
' temporary model state, then merges that DataSet into the shared one. When the set type names a
' base set type, the routine calls itself for the base; a base that has its own base raises an
' exception. Virtual buttons and their features come from raw SQL on separate connections.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Remedy
Imports System.Collections.Generic
Imports System.Data.OracleClient
Imports System.Data.Common
Imports System.Data
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.CAIRS.Common


Public Class SetExport
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.SetExport
    Public Sub New()
        MyBase.New(Settings()) 'Base is loaded


    End Sub
    ''' <summary>
    ''' Shared so it can supply the MyBase.New argument; each construction replaces the shared
    ''' action class, and its DisplayList becomes the list display.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper 'This is passed to the base DAO class   
        m_actionClass = New Common.Actions.SetExport()
        Settings = New DAOBaseHelper(m_actionClass, "Set Type Export")
        Settings.SourceSchema = New Common.Schema.SetType()
        Settings.Displays.InsertUpdate = "SetExport.InsertUpdate"
        Settings.Displays.ListClass = m_actionClass.DisplayList
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' Both export keys run the same export; any other key goes to the base handling.
        Select Case p_modelState.ActionKey
            Case "SetExport.LIST.DoSetExport"
                DoSetExport(p_modelState)
            Case "SetExport.LIST.DoSetExportAllInOne"
                DoSetExport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoSetExport(ByVal p_modelState As ModelState)
        Dim dsTmp As New DataSet

        ' This DataSet collects every exported set's rows; the per-set routine reads it back from
        ' the HashTable and merges into it.
        p_modelState.HashTable("DataSet") = dsTmp
        ' The caller must have put the set type GUID in the HashTable under "GUID".
        Dim GUIDValToSearchBy As Guid = p_modelState.HashTable("GUID")

        DoSetExport_GetIndividualSetInfo(p_modelState, GUIDValToSearchBy)

    End Sub


    ''' <summary>
    ''' derivedSetTypeName is Nothing on the first call and holds the base set type value on the
    ''' recursive call, which is how a second level of base set types is detected. Each call works
    ''' in its own DataSet, which reaches the shared DataSet only at the merge in the expansion
    ''' module step.
    ''' </summary>
    Private Sub DoSetExport_GetIndividualSetInfo(ByRef p_modelState As ModelState, ByVal GUIDVal As Guid, Optional ByVal derivedSetTypeName As String = Nothing)
        Dim tempDataSet As New DataSet
        Dim dsExportMain As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' The temporary model state gives the selects below a DataSet of their own; results are
        ' read back from it by table name.
        Dim tempModelState As New ModelState("SetExport.LIST.DoSetExport")
        Dim schSettype As New Common.Schema.SetType()
        Dim listOfSomeTypeGUIDs As List(Of Guid)
        Dim srchItem_settype As New Search.Item(schSettype.Fn(Schema.SetType.Fields.GUID), "=", GUIDVal, DbType.Guid)
        Dim schSetTypeBySwitchType As New Common.Schema.SetTypeBySwitchType()
        Dim performAllTheActions As Boolean

        tempModelState.HashTable.Add("DataSet", tempDataSet)

        listOfSomeTypeGUIDs = DirectCast(p_modelState.HashTable("ListOfSomeType"), List(Of Guid))

        ' When the HashTable has no "ListOfSomeType" entry, a new local list is used and the GUID
        ' is treated as not yet visited.
        If listOfSomeTypeGUIDs Is Nothing Then
            'means this is the first iteration of self recursion
            performAllTheActions = True
            listOfSomeTypeGUIDs = New List(Of Guid)
        Else
            ' A GUID already in the list is skipped entirely, so nothing is loaded or merged a
            ' second time for it.
            If Not listOfSomeTypeGUIDs.Contains(GUIDVal) Then
                performAllTheActions = True
            End If
        End If

        If performAllTheActions = True Then
            ' Must come first: the SetType row loaded here is read below for its base set type
            ' and, on an expansion module error, for the set name.
            DoSelectWithoutDisplay(tempModelState, schSettype.TableName, srchItem_settype)

            ' Loads the switch type rows before the virtual button and expansion module steps,
            ' which both read that table from the temporary DataSet.
            DoSetExport_GetIndividualSetInfo_SetTypeBySwitchType(schSetTypeBySwitchType, tempModelState, GUIDVal)

            DoSetExport_GetIndividualSetInfo_SetTypeButton(tempModelState, GUIDVal)

            DoSetExport_GetIndividualSetInfo_SetTypeImage(tempModelState, GUIDVal)

            DoSetExport_GetIndividualSetInfo_SetTypeVirtualButtons_VirtualButtonFeatures(schSetTypeBySwitchType, tempModelState)

            ' This step also merges the whole temporary DataSet into the shared export DataSet, so
            ' it must stay last among the loads.
            DoSetExport_GetIndividualSetInfo_ExpansionModules(schSetTypeBySwitchType, tempModelState, tempDataSet, dsExportMain)

            listOfSomeTypeGUIDs.Add(GUIDVal)

            ' Reads row 0 directly, so it assumes the select found the SetType row; a GUID with no
            ' SetType row fails here.
            If tempDataSet.Tables(schSettype.TableName).Rows(0).Item(schSettype.Fn(Schema.SetType.Fields.Base_Set_Type)) Is DBNull.Value = False Then
                'then there is a SetType to pull in

                If derivedSetTypeName <> String.Empty Then
                    'throw an exception
                    Throw New UniqueException("The set type, " & derivedSetTypeName & ", has a base set type that is derived from another base set type.  A base set type may not have another base set type associated to it.  Please change the base set type to refer to a set type that is not derived from a base set type.")
                Else
                    ' For example, exporting set A whose base is B: the first call arrives with
                    ' derivedSetTypeName Nothing, which VB compares equal to String.Empty, so B's
                    ' value is stored as text and the routine recurses for B; if B also had a
                    ' base, that call would find derivedSetTypeName set and throw.
                    derivedSetTypeName = tempDataSet.Tables(schSettype.TableName).Rows(0).Item(schSettype.Fn(Schema.SetType.Fields.Base_Set_Type)).ToString

                    'perform a desired behavior when listOfSomeTypeGUIDs already contains the base set type GUID.
                    If Not listOfSomeTypeGUIDs.Contains(tempDataSet.Tables(schSettype.TableName).Rows(0).Item(schSettype.Fn(Schema.SetType.Fields.Base_Set_Type))) Then
                        DoSetExport_GetIndividualSetInfo(p_modelState, tempDataSet.Tables(schSettype.TableName).Rows(0).Item(schSettype.Fn(Schema.SetType.Fields.Base_Set_Type)), derivedSetTypeName)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The caller passes in the schema object so the later steps look up this same table name.
    ''' </summary>
    Private Sub DoSetExport_GetIndividualSetInfo_SetTypeBySwitchType(schSetTypeBySwitchType As Common.Schema.SetTypeBySwitchType, ByRef p_tempModelState As ModelState, p_GUIDVal As Guid)
        DoSelectWithoutDisplay(p_tempModelState, schSetTypeBySwitchType.TableName, New Search.Item(schSetTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.SetTypeGUID), "=", p_GUIDVal, DbType.Guid))
    End Sub

    ''' <summary>
    ''' Button rows whose SetTypeGUID matches the set type.
    ''' </summary>
    Private Sub DoSetExport_GetIndividualSetInfo_SetTypeButton(ByRef p_tempModelState As ModelState, p_GUIDVal As Guid)
        Dim schSetTypeButton As New Common.Schema.SetTypeButton()
        DoSelectWithoutDisplay(p_tempModelState, schSetTypeButton.TableName, New Search.Item(schSetTypeButton.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGUID), "=", p_GUIDVal, DbType.Guid))
    End Sub

    ''' <summary>
    ''' Image rows whose SetTypeGUID matches the set type.
    ''' </summary>
    Private Sub DoSetExport_GetIndividualSetInfo_SetTypeImage(ByRef p_tempModelState As ModelState, p_GUIDVal As Guid)
        Dim schSetTypeImage As New Common.Schema.SetTypeImage()
        DoSelectWithoutDisplay(p_tempModelState, schSetTypeImage.TableName, New Search.Item(schSetTypeImage.Fn(Common.Schema.SetTypeImage.Fields.SetTypeGUID), "=", p_GUIDVal, DbType.Guid))
    End Sub

    ''' <summary>
    ''' Runs one virtual button query per switch type row and one feature query per virtual button
    ''' found, so the query count grows with the rows; each kind of result is merged into a single
    ''' table before it is added to the temporary DataSet.
    ''' </summary>
    Private Sub DoSetExport_GetIndividualSetInfo_SetTypeVirtualButtons_VirtualButtonFeatures(p_schSetTypeBySwitchType As Common.Schema.SetTypeBySwitchType, ByRef p_tempModelState As ModelState)
        Dim schSetTypeVirtualButton As New Common.Schema.SetTypeVirtualButton()
        Dim tempTable As DataTable = DirectCast(p_tempModelState.HashTable("DataSet"), DataSet).Tables(p_schSetTypeBySwitchType.TableName)
        Dim outputTable As New DataTable
        Dim tempDataSet As DataSet

        For Each rowVal As DataRow In tempTable.Rows
            Dim tempOutputTable As DataTable
            tempOutputTable = GetSetTypeVirtualButtons(rowVal.Item(p_schSetTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.GUID)))
            ' DataTable.Merge adds missing columns, so the empty outputTable takes its schema from
            ' the first result; with no switch type rows it stays without columns.
            outputTable.Merge(tempOutputTable)
        Next rowVal

        tempDataSet = DirectCast(p_tempModelState.HashTable("DataSet"), DataSet)
        ' Added as SetTypeVirtualButton and read back below by the schema's TableName, so the two
        ' names must match.
        outputTable.TableName = "SetTypeVirtualButton"
        tempDataSet.Tables.Add(outputTable)

        Dim schSetTypeVirtualButtonFeature As New Common.Schema.SetTypeVirtualButtonFeature()
        Dim tempTableForButtonFeature As DataTable
        Dim outputTableForButtonFeature As DataTable

        tempTableForButtonFeature = DirectCast(p_tempModelState.HashTable("DataSet"), DataSet).Tables(schSetTypeVirtualButton.TableName)

        outputTableForButtonFeature = New DataTable("SetTypeVirtualButtonFeature")
        For Each rowVal As DataRow In tempTableForButtonFeature.Rows
            Dim tempOutputTable As DataTable
            tempOutputTable = GetSetTypeVirtualButtonFeatures(rowVal.Item(schSetTypeVirtualButton.Fn(Common.Schema.SetTypeVirtualButton.Fields.GUID)))
            ' Features for all virtual buttons accumulate in one table, which is added even when
            ' empty.
            outputTableForButtonFeature.Merge(tempOutputTable)
        Next rowVal
        outputTableForButtonFeature.TableName = "SetTypeVirtualButtonFeature"
        tempDataSet.Tables.Add(outputTableForButtonFeature)
    End Sub

    ''' <summary>
    ''' p_dsExport is the same DataSet that the temporary model state holds; only the first switch
    ''' type row's ExpansionModuleGUID is used.
    ''' </summary>
    Private Sub DoSetExport_GetIndividualSetInfo_ExpansionModules(p_schSetTypeBySwitchType As Common.Schema.SetTypeBySwitchType, ByRef p_tempModelState As ModelState, ByRef p_dsExport As DataSet, ByRef p_dsExportMain As DataSet)
        Dim schExpMod As New Common.Schema.ExpansionModule()
        Dim setTypeTable As DataTable = p_dsExport.Tables(p_schSetTypeBySwitchType.TableName)
        Dim setRow As DataRow = Nothing
        Dim GUIDVal As Guid = Guid.Empty

        If ADOMod.IsDataTableWithRows(setTypeTable) Then
            setRow = setTypeTable.Rows(0)
            GUIDVal = GuidHelper.ObjectToGuid(setRow(p_schSetTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.ExpansionModuleGUID)))

            Dim searchItem As Search.Item = New Search.Item(schExpMod.Fn(Schema.ExpansionModule.Fields.GUID), "=", GUIDVal, DbType.Guid)

            'get the record back.
            DoSelectWithoutDisplay(p_tempModelState, schExpMod.TableName, searchItem)

            'if DataSet doesn't contain data in ExpansionModule   
            If DirectCast(p_tempModelState.HashTable("DataSet"), DataSet).Tables.Contains(schExpMod.TableName) = False Then
                'no expansion module so throw an error.
                Dim schSetType As New Common.Schema.SetType()
                ' Per the check above, the select leaves no ExpansionModule table when the
                ' referenced module is missing. The set name for the message comes from filtering
                ' the SetType table on the switch type row's SetTypeGUID, and stays empty if no
                ' row matches.
                Dim tTabl As DataTable = p_dsExport.Tables(schSetType.TableName)
                Dim tRows() As DataRow = tTabl.Select(schSetType.Fn(Schema.SetType.Fields.GUID) & "='" & setRow(p_schSetTypeBySwitchType.Fn(Common.Schema.SetTypeBySwitchType.Fields.SetTypeGUID)).ToString & "'")
                Dim setName As String = String.Empty
                If tRows IsNot Nothing AndAlso tRows.Length > 0 Then
                    setName = Utilities.StringManip.ObjectToCStr(tRows(0)(schSetType.Fn(Schema.SetType.Fields.Set_Type_Name)))
                End If
                Throw New ApplicationException("The set " & setName & " has a expansion module reference, which does not exist in the database.  Please correct this database error before attempting to export.")
            End If
        Else
            ' With no switch type rows, a table built from the ExpansionModule schema is added
            ' instead, so the merged DataSet still has that table.
            DirectCast(p_tempModelState.HashTable("DataSet"), DataSet).Tables.Add(Common.Schema.Helpers.Utility.GetDataTableFromSchema(schExpMod, False, False))
        End If

        ' This merge is the only point where this set's rows reach the shared export DataSet; a
        ' base set type's rows are merged by its own recursive call.
        p_dsExportMain.Merge(DirectCast(p_tempModelState.HashTable("DataSet"), DataSet))
    End Sub

    ''' <summary>
    ''' Builds SELECT * FROM the virtual button table WHERE the SetTypeBySwitchTypeGUID column
    ''' equals the quoted GUID text. The column name is the Fields member's name, and the GUID uses
    ''' Guid.ToString's hyphenated form, e.g. '3f2504e0-4f89-11d3-9a0c-0305e82c3301'.
    ''' </summary>
    Private Function GetSetTypeVirtualButtons(SettypeBySwitchTypeGUID As Guid) As DataTable
        Dim idt As New DataTable
        ' A new helper and connection are made on every call, so nothing is shared between the
        ' per-row queries.
        Dim daoSetType As New DAOHelper(Nothing, Nothing, Nothing)
        'NOTE: Make sure you set the GUID
        Dim iAdapter As DbDataAdapter
        Dim m As New Common.Schema.SetTypeVirtualButton
        Dim iConnection As DbConnection = daoSetType.DB.CreateConnection
        Dim cb As New DAOHelper.DAOCommandBuilder(daoSetType)
        Dim dtSearchResults As New DataTable("WorkOrderComplete")
        iAdapter = daoSetType.GetAdapterWithCommandBuilder()
        cb.AddRawSQLText("SELECT * ")
        cb.AddRawSQLText(" FROM " & m.TableName)
        cb.AddRawSQLText(" WHERE ")
        cb.AddRawSQLText(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString & "='")
        cb.AddRawSQLText(SettypeBySwitchTypeGUID.ToString & "'")
        iAdapter.SelectCommand = cb.BuildDbCommand(True)

        iAdapter.SelectCommand.Connection = iConnection
        ' Fill opens the closed connection itself and closes it afterwards; the returned table's
        ' columns come from the query result.
        iAdapter.Fill(idt)
        Return idt


    End Function

    ''' <summary>
    ''' Same pattern as the virtual button query, against the feature table filtered on its
    ''' VirtualButtonGUID column.
    ''' </summary>
    Private Function GetSetTypeVirtualButtonFeatures(SetTypeVrtualButtonGUID As Guid) As DataTable
        Dim idt As New DataTable
        Dim daoSetType As New DAOHelper(Nothing, Nothing, Nothing)
        'NOTE: Make sure you set the GUID
        Dim iAdapter As DbDataAdapter
        Dim m As New Common.Schema.SetTypeVirtualButton
        Dim m2 As New Common.Schema.SetTypeVirtualButtonFeature
        Dim iConnection As DbConnection = daoSetType.DB.CreateConnection
        Dim cb As New DAOHelper.DAOCommandBuilder(daoSetType)
        Dim dtSearchResults As New DataTable("WorkOrderComplete")
        iAdapter = daoSetType.GetAdapterWithCommandBuilder()
        cb.AddRawSQLText("SELECT * ")
        cb.AddRawSQLText(" FROM " & m2.TableName)
        cb.AddRawSQLText(" WHERE ")
        cb.AddRawSQLText(Common.Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID.ToString & "='")
        cb.AddRawSQLText(SetTypeVrtualButtonGUID.ToString & "'")
        iAdapter.SelectCommand = cb.BuildDbCommand(True)

        iAdapter.SelectCommand.Connection = iConnection
        iAdapter.Fill(idt)
        Return idt


    End Function

End Class
