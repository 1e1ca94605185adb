' Looks up and prepares the supporting records that switch synchronisation needs: hunt group rows,
' number plan, set device, site and set type/template data for a set, template drop-down tables,
' whether a directory number is assigned, sync log entries, and parsed switch dump reports. Most
' methods exchange data through the string-keyed HashTable of a ModelState: the caller fills input
' keys, the method reads them and writes result keys back. Do_RecreateTypeTemplateDropDown is the
' exception; it clears the HashTable and leaves only a copied DataSet. Privilege-filtered queries
' use the class field m_UserPrivs. GetSwitchDumpData replaces a switch's stored set device and
' remote DN rows on each full dump.
Imports System.Data.OracleClient
Imports Unique.CAIRS.Common.Schema
Imports Unique.Remedy
Imports Unique.Utilities

Imports Unique.CAIRS.Common
Imports Unique.Utilities.Search

Partial Public Class SwitchSync
    Implements Unique.CAIRS.DAO.IDAOHandler

#Region " Private Methods "

#Region "  DumpSubSwitchHuntGroupInfo  "
    ''' Summary  
    '''     Gets the hunt group sync record and the matching hunt group information.
    ''' Parameters  
    '''     SyncTableItemGUID 
    '''     switchGUID 
    Private Function GetSwitchHuntGroupRecords(ByVal SyncTableItemGUID As Guid, ByVal switchGUID As Guid) As DataSet

        Dim tblSwitchHuntGroupInfo As New DataTable
        ' The schema instance supplies the table name used to index the returned DataSet and the
        ' physical column names through Fn.
        Dim schSwitchHuntGroupInfo As New Schema.SwitchSync_EWSD_HuntGroup
        Dim dbh As New DisplayBuilderHelper
        Dim searchGroupHuntGroupParent As Search.Group
        Dim dbHuntGroupDS As DataSet
        '///////////////////////////////////////////////////////////////////////
        '
        '  Get HuntGroup
        '
        '   Get HuntGroupParent                 
        '      
        '///////////////////////////////////////////////////////////////////////

        '
        'Build search Criteria for SwitchSync_EWSD_HuntGroup table
        '
        searchGroupHuntGroupParent = New Search.Group(SearchOperator.[AND])
        ' The first query matches only the sync table item GUID; the switch GUID is applied in the
        ' second query.
        searchGroupHuntGroupParent.AddItemToSearch(New Search.Item(Schema.SwitchSync_EWSD_HuntGroup.Fields.SyncTableUniqueItemGUID.ToString, "=", SyncTableItemGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        ' Runs the "SwitchSync.List.HUNTGROUPSYNC" display definition, filtered by the current
        ' user's privileges in m_UserPrivs; the result is indexed below by the schema table name.
        dbHuntGroupDS = dbh.BuildDisplayDataByUserPrivileges("SwitchSync.List.HUNTGROUPSYNC", m_UserPrivs, searchGroupHuntGroupParent, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)


        '
        'Verify a record was returned
        '
        If dbHuntGroupDS.Tables(schSwitchHuntGroupInfo.TableName).Rows.Count > 0 Then
            ' If several sync rows match, only the first is used; its parent and hunt group number
            ' become the keys for the second lookup.
            Dim HuntGroupParent As String = CStr(dbHuntGroupDS.Tables(schSwitchHuntGroupInfo.TableName).Rows(0)(schSwitchHuntGroupInfo.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.HuntGroupParent, False)))
            ' The hunt group is read as an integer and later compared against the view's
            ' Hunt_Group_Name column as DbType.Int32, so that name column is matched numerically.
            Dim SwitchHuntGroup As Integer = CInt(dbHuntGroupDS.Tables(schSwitchHuntGroupInfo.TableName).Rows(0)(schSwitchHuntGroupInfo.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.SwitchHuntGroup, False)))
            Dim searchGroupHuntGroup As Search.Group
            '
            '   If the record is found get the record that matches all the criteria
            '
            searchGroupHuntGroup = New Search.Group(Search.SearchOperator.[AND])
            ' All three conditions are ANDed: same parent, same hunt group number, and the switch
            ' passed in by the caller.
            searchGroupHuntGroup.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncHuntGroupList.Fields.HuntGroupParent.ToString, "=", HuntGroupParent, DbType.String, "", SimpleSqlFunctionType.None))
            searchGroupHuntGroup.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncHuntGroupList.Fields.Hunt_Group_Name.ToString, "=", SwitchHuntGroup, DbType.Int32, "", SimpleSqlFunctionType.None))
            searchGroupHuntGroup.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncHuntGroupList.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
            ' The return value is discarded and dbHuntGroupDS is passed in, so the DataSet
            ' returned below relies on this call adding the CAIRS hunt group rows to it.
            dbh.BuildDisplayDataByUserPrivileges("SwitchSync.List.CAIRSHUNTGROUPINFO", m_UserPrivs, searchGroupHuntGroup, Nothing, Nothing, dbHuntGroupDS, Nothing, Nothing, Nothing)

        Else
            ' With no sync row the method throws instead of returning an empty DataSet, so callers
            ' never get a result without the sync record.
            Throw New UniqueException("Related data not found in table: " & schSwitchHuntGroupInfo.TableName & ", Contact Contoso.")
        End If

        '  End HuntGroupParent
        Return dbHuntGroupDS

    End Function

#End Region

#Region " Do_FindSupplementalData "
    ''' <Summary> validate and have additional attributes for insert new Set to database
    ''' </Summary>
    ''' <Remark></Remark>
    ''' 
    Private Sub Do_FindSupplementalData(ByVal p_modelState As Utilities.ModelState)
        'New Set Site type could determine directory Number is work or not.
        Dim schView_SwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim schSetTypeBySwitchType As New Schema.SetTypeBySwitchType
        Dim schSetType As New Schema.SetType
        Dim schSwitch As New Schema.Switch

        ' Input keys expected in the HashTable: directoryNumber, portName, SwitchGUID,
        ' buttonNumber, SetTypeGuid and CardType.
        Dim strDirNum As String = CStr(p_modelState.HashTable("directoryNumber"))
        Dim portName As String = CStr(p_modelState.HashTable("portName"))


        Dim SwitchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim button As Integer = CInt(p_modelState.HashTable("buttonNumber"))
        ' The caller's set type is only a starting value; it is replaced when an existing device
        ' or a template lookup supplies one.
        Dim SetTypeGuid As Guid = CType(p_modelState.HashTable("SetTypeGuid"), Guid)
        ' CardType carries the set category (analog or digital) that is compared with the category
        ' of any set already on the port.
        Dim setCategory As Byte = CByte(p_modelState.HashTable("CardType"))
        Dim SetTemplateGuid As Guid

        Dim DataTbl As DataTable
        Dim schNumberPlanListing As New Schema.NumberPlanListing
        Dim npNPLisingGuid As Guid
        Dim RowNPListing As DataRow

        '-----------------Find NumberPlan Main Data-----------------
        DataTbl = GetNumberPlanListing_SwitchGUID_DirectoryNumber(SwitchGUID, strDirNum)
        ' Two lookups are tried in order, the listing for the switch and then the by-switch
        ' listing; the first row of whichever returns data supplies the number plan GUID.
        If DataTbl.Rows.Count > 0 Then
            RowNPListing = DataTbl.Rows(0)
            npNPLisingGuid = CType(RowNPListing.Item(schNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.NumberPlanGuid, False)), Guid)
        Else
            DataTbl = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(SwitchGUID, strDirNum)
            If DataTbl.Rows.Count > 0 Then
                RowNPListing = DataTbl.Rows(0)
                npNPLisingGuid = CType(RowNPListing.Item(schNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.NumberPlanGuid, False)), Guid)
            Else
                ' A directory number that is in neither listing stops the whole lookup before any
                ' result key is written.
                Throw New Utilities.UniqueException("Directory Number = " & strDirNum & " does not exist for this switch.")
            End If
        End If

        ' The "official" key is written only when a number plan main row exists; otherwise any
        ' value the caller left there remains.
        Dim dt As DataTable = GetNumberPlanMain_GUID(npNPLisingGuid)
        Dim schNumberPlanMain As New Schema.NumberPlanMain
        If dt.Rows.Count > 0 Then
            Dim drv As DataRow = dt.Rows(0)
            Dim bOfficial As Boolean = CBool(drv(schNumberPlanMain.Fn(Schema.NumberPlanMain.Fields.Official, False)))
            p_modelState.HashTable("official") = bOfficial
        End If


        '-----------------Find SetDevice Data-----------------
        Dim DataTblSetDevice As DataTable = GetSetDeviceList_SwitchGUID_DirectoryNumber_PortName(SwitchGUID, strDirNum, portName)
        ' An existing device with the same switch, directory number and port must have the same
        ' category as the one selected; for example a stored analog set with CardType digital
        ' throws below.
        If DataTblSetDevice.Rows.Count > 0 Then
            Dim nDrow As DataRow = DataTblSetDevice.Rows(0)
            SetTypeGuid = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.GUID_SetType)), Guid)
            Dim dataTableST As DataTable = GetSetType_GUID(SetTypeGuid)
            Dim drWST As DataRow = dataTableST.Rows(0)
            Dim _category As Byte = CByte(drWST(schSetType.Fn(Schema.SetType.Fields.Set_Category, False)))
            If Not _category = setCategory Then
                Throw New Utilities.UniqueException("Set on same Port and Number already exists in Cairs and requires attention. Set Type on port associated to this record is not the same as the Set Type selected. One is analog while the other is digital!")
            End If
        End If


        ' Both GUID and primaryDirectoryLineListing are always written: the device's values when
        ' found, otherwise Guid.Empty. A DBNull primary line also becomes Guid.Empty.
        If DataTblSetDevice.Rows.Count > 0 Then
            Dim nDrow As DataRow = DataTblSetDevice.Rows(0)

            Dim setGUID As Guid = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.GUID)), Guid)
            p_modelState.HashTable("GUID") = setGUID
            Dim primaryDirectoryLineListing As Guid
            If nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PrimaryDirectoryLineListing)) Is DBNull.Value Then
                primaryDirectoryLineListing = Guid.Empty
            Else
                primaryDirectoryLineListing = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PrimaryDirectoryLineListing)), Guid)
            End If
            p_modelState.HashTable("primaryDirectoryLineListing") = primaryDirectoryLineListing
        Else
            p_modelState.HashTable("GUID") = Guid.Empty
            p_modelState.HashTable("primaryDirectoryLineListing") = Guid.Empty
        End If

        'If dirNum is not found in switch, look for the port
        If DataTblSetDevice.Rows.Count = 0 Then
            ' When nothing matches on number and port, the port alone is tried, but only for a
            ' non-blank port name; otherwise the empty table stays and the new-set branch runs.
            If Not portName = "" Then
                DataTblSetDevice = GetSetDeviceList_SwitchGUID_PortName(SwitchGUID, portName)
            End If
        End If

        ' A device found by number and port, or by port alone, supplies its site, set main, set
        ' type and template, which overwrite the caller's values.
        If DataTblSetDevice.Rows.Count > 0 Then
            Dim nDrow As DataRow = DataTblSetDevice.Rows(0)
            Dim _Set_GUID As Guid = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Site)), Guid)
            SetTypeGuid = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.GUID_SetType)), Guid)
            SetTemplateGuid = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SetTypeInSetTemplate)), Guid)

            Dim setMain_GUID As Guid = CType(nDrow(schView_SwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.GUID_SetMain)), Guid)
            p_modelState.HashTable("SetMainGUID") = setMain_GUID
            p_modelState.HashTable("Site_GUID") = _Set_GUID
            p_modelState.HashTable("SetTypeGuid") = SetTypeGuid
            p_modelState.HashTable("SetTemplateGuid") = SetTemplateGuid
        Else
            ' For a new set only the first button may be added; for example button 2 with no
            ' device on the switch throws.
            If button > 1 Then
                Throw New UniqueException("Main listed number must be added before other button appearances.")
            End If

            Dim dtSiteJoin As DataTable = GetNumberPlanSiteAssociation_NumberPlanGUID(npNPLisingGuid)
            ' Site_GUID is filled only when the number plan is associated with exactly one site;
            ' zero or several associations leave the key untouched.
            If dtSiteJoin.Rows.Count = 1 Then
                Dim schSiteJoin As New Schema.NumberPlanSiteAssociation
                Dim drSiteJoin As DataRow = dtSiteJoin.Rows(0)
                Dim npSiteAssociationGUID As Guid = CType(drSiteJoin(schSiteJoin.Fn(Schema.NumberPlanSiteAssociation.Fields.SiteGUID, False)), Guid)
                p_modelState.HashTable("Site_GUID") = npSiteAssociationGUID
            End If

            'Use for ReCreateTemplateDropDown
            Dim dtSetTypeTemplate As DataTable = GetViewSetTypeInSetTemplate_SwitchGUID_SetCategory(SwitchGUID, setCategory)

            Dim schSetTypeTemplate As New Schema.View.SetTypesInSetTemplate
            ' Exactly one template for the switch and category fixes both template and set type.
            ' Several templates choose only a set type, by label, and leave the template unset.
            ' None writes neither key.
            If dtSetTypeTemplate.Rows.Count = 1 Then
                Dim nDrow As DataRow = dtSetTypeTemplate.Rows(0)
                SetTemplateGuid = CType(nDrow(schSetTypeTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.Guid)), Guid)
                SetTypeGuid = CType(nDrow(schSetTypeTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.SetTypeGUID)), Guid)
                p_modelState.HashTable("SetTemplateGuid") = SetTemplateGuid
                p_modelState.HashTable("SetTypeGuid") = SetTypeGuid
            ElseIf dtSetTypeTemplate.Rows.Count > 0 Then
                ' The first row labelled "Analog" for analog, or "Optiset" for digital, wins. If
                ' no label matches, the current SetTypeGuid is still written back unchanged.
                For Each nDR As DataRow In dtSetTypeTemplate.Rows
                    Dim setTypeName As String = CStr(nDR(schSetTypeTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.SiteLabel)))
                    If setCategory = Schema.SetType.CategoryType.Analog Then
                        If setTypeName = "Analog" Then
                            SetTypeGuid = CType(nDR(schSetTypeTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.SetTypeGUID)), Guid)
                            Exit For
                        End If
                    ElseIf setCategory = Schema.SetType.CategoryType.Digital Then
                        If setTypeName = "Optiset" Then
                            SetTypeGuid = CType(nDR(schSetTypeTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.SetTypeGUID)), Guid)
                            Exit For
                        End If
                    End If
                Next
                p_modelState.HashTable("SetTypeGuid") = SetTypeGuid
            End If
        End If


    End Sub

#End Region

#Region " Do_RecreateTypeTemplateDropDown"
    ''' Parameters  
    '''     p_modelState 
    ''' Remarks :
    ''' The ModelState that contains the DataSet 
    Private Sub Do_RecreateTypeTemplateDropDown(ByVal p_modelState As Utilities.ModelState)
        'Attribute the reset of Template since difference Site available different template
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        'Attribute unknow information
        Dim category As Byte = CByte(p_modelState.HashTable("Category"))
        ' Inputs are DataSet, Category and SwitchGUID; the DataSet must hold the drop-down table
        ' and a SwitchSync_EWSD_SetDevice table with at least one row.
        Dim setManufacturer As Byte = CByte(p_modelState.HashTable("SetManufacturer"))

        Dim SwitchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        ' The drop-down table is found by the name "DropDown_" plus the SetTypeInSetTemplate
        ' field; its ValueKEY column holds template GUIDs.
        Dim dtTyDropDown As DataTable = ds.Tables("DropDown_" & Schema.View.SwitchSyncNSetDeviceList.Fields.SetTypeInSetTemplate.ToString)
        Dim schSetDevice As New Schema.SwitchSync_EWSD_SetDevice
        Dim SwitchSyncCAIRSSetDeviceInfoTable As DataTable = ds.Tables("SwitchSync_EWSD_SetDevice")
        Dim nDrow As DataRow = SwitchSyncCAIRSSetDeviceInfoTable.Rows(0)
        Dim portName As String = CStr(nDrow(schSetDevice.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.Port_Name, False)))


        ' Templates allowed for this switch and category; drop-down entries not in this list are
        ' removed below.
        Dim dtSetTypeTemplate As DataTable = GetViewSetTypeInSetTemplate_SwitchGUID_SetCategory(SwitchGUID, category)
        ' The column name comes from Schema.SetTemplate's Guid field, so the view rows must expose
        ' a column with that name.
        Dim schSetTypeTemplate As New Schema.SetTemplate

        'reverse For, since it might delete row in the loop
        For i As Integer = dtTyDropDown.Rows.Count - 1 To 0 Step -1
            Dim bFlag As Boolean = False
            nDrow = dtTyDropDown.Rows(i)
            Dim setTypeGUID As Guid = CType(nDrow("ValueKEY"), Guid)

            For Each rowSTIST As DataRow In dtSetTypeTemplate.Rows
                Dim guidSTIST As Guid = CType(rowSTIST(schSetTypeTemplate.Fn(Schema.SetTemplate.Fields.Guid, False)), Guid)
                If setTypeGUID = guidSTIST Then
                    bFlag = True
                    Exit For
                End If
            Next

            If bFlag = False Then
                dtTyDropDown.Rows.RemoveAt(i)
            End If
        Next

        Dim tmpSwitchSyncSiteInfoDS As New DataSet
        ' The edited DataSet, including the pruned drop-down, is copied before the HashTable is
        ' cleared.
        tmpSwitchSyncSiteInfoDS = ds.Copy
        ' All input keys are discarded, so after this call the caller can read only "DataSet".
        p_modelState.HashTable.Clear()
        p_modelState.HashTable.Add("DataSet", tmpSwitchSyncSiteInfoDS)
    End Sub
#End Region

#Region " Do_RecreateTemplateDropDown"
    ''' Parameters  
    '''     p_modelState 
    ''' Remarks :
    ''' The ModelState that contains the DataSet 
    Private Sub Do_RecreateTemplateDropDown(ByVal p_modelState As Utilities.ModelState)
        'Attribute the reset of Template since difference Site available different template
        Dim setTypeGuid As Guid = CType(p_modelState.HashTable("SetTypeGuid"), Guid)
        ' Inputs are SetTypeGuid and Set_Type; both narrow the templates returned.
        Dim setTypeName As String = CStr(p_modelState.HashTable("Set_Type"))

        Dim dtTemplates As DataTable = GetSetTemplate_SetTypeGUID_SetNameInSwitch(setTypeGuid, setTypeName)
        Dim schSetTemplate As New Schema.SetTemplate

        '-----------------Set Drop down table-----------------
        Dim dtTempDropDown As New DataTable
        ' Uses the same ValueKEY/DataVALUE shape as the other drop-down tables: the template GUID
        ' as key and its name as display text.
        dtTempDropDown.Columns.Add("ValueKEY", GetType(Guid))
        dtTempDropDown.Columns.Add("DataVALUE", GetType(String))
        Dim nDRow As DataRow
        Dim STGuid As Guid
        Dim DataVALUE As String
        Dim codeName As String = ""


        For Each row As DataRow In dtTemplates.Rows
            STGuid = CType(row(schSetTemplate.Fn(Schema.SetTemplate.Fields.Guid, False)), Guid)
            DataVALUE = CStr(row(schSetTemplate.Fn(Schema.SetTemplate.Fields.Template_Name, False)))
            codeName = CStr(row(schSetTemplate.Fn(Schema.SetTemplate.Fields.Set_Name_In_Switch, False)))

            nDRow = dtTempDropDown.NewRow()
            nDRow("ValueKEY") = STGuid
            nDRow("DataVALUE") = DataVALUE
            dtTempDropDown.Rows.Add(nDRow)
        Next

        ' A single template is preselected; STGuid then holds that row's GUID. Zero or several
        ' templates reset the selection to Guid.Empty.
        If dtTemplates.Rows.Count = 1 Then
            p_modelState.HashTable("SetTemplateGuid") = STGuid
        Else
            p_modelState.HashTable("SetTemplateGuid") = Guid.Empty
        End If

        ' The table is named after the SetTemplateButtonFeature SetTemplate field and returned
        ' under "DataTable"; unlike the type drop-down method, the other HashTable keys are kept.
        Dim dtName As String = "DropDown_" & Schema.SetTemplateButtonFeature.Fields.SetTemplate.ToString
        dtTempDropDown.TableName = dtName
        p_modelState.HashTable("DataTable") = dtTempDropDown
    End Sub

#End Region

#Region " Do_VerifyDirectoryAssignement "
    ''' <Summary>Checks whether the directory number and its directory line are assigned
    ''' </Summary>
    ''' <Remark></Remark>
    Private Sub Do_VerifyDirectoryAssignement(ByVal p_modelState As Utilities.ModelState)
        ' The number is read from Directory_Extension, not the directoryNumber key used by
        ' Do_FindSupplementalData.
        Dim DirectoryNumber As String = CStr(p_modelState.HashTable("Directory_Extension"))
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim IsAssigned As Schema.DataSync.IsNumAssigned
        Dim npNum As Guid
        Dim dt As Data.DataTable
        Dim drV As Data.DataRow
        Dim nPlan As Schema.NumberPlanListing

        ' Same two-step listing lookup as Do_FindSupplementalData, but this takes the listing
        ' row's own GUID rather than its number plan GUID.
        dt = GetNumberPlanListing_SwitchGUID_DirectoryNumber(switchGUID, DirectoryNumber)

        nPlan = New Schema.NumberPlanListing
        If dt.Rows.Count > 0 Then
            drV = dt.Rows(0)
            npNum = CType(drV.Item(nPlan.Fn(Schema.NumberPlanListing.Fields.GUID, False)), Guid)
        Else
            dt = GetNumberPlanListingBySwitch_SwitchGUID_DirNumber(switchGUID, DirectoryNumber)
            If dt.Rows.Count > 0 Then
                drV = dt.Rows(0)
                npNum = CType(drV.Item(nPlan.Fn(Schema.NumberPlanListing.Fields.GUID, False)), Guid)
            End If
        End If

        ' npNum stays Guid.Empty when both lookups return nothing, giving NotInNumberPlan. A found
        ' listing is Assigned if it has any directory line and NotAssigned if it has none.
        If npNum = Guid.Empty Then
            IsAssigned = Schema.DataSync.IsNumAssigned.NotInNumberPlan
        Else
            Dim Directory As DataTable = GetDirectoryLine_NumberPlanListingGUID(npNum)
            If Directory.Rows.Count = 0 Then
                IsAssigned = Schema.DataSync.IsNumAssigned.NotAssigned
            Else
                IsAssigned = Schema.DataSync.IsNumAssigned.Assigned
            End If
        End If

        p_modelState.HashTable("IsAssigned") = IsAssigned
    End Sub
#End Region

#Region " Do_EventLogging "
    ''' <summary>
    ''' Records the count still out of sync after an import; for example 120 out of sync with 20
    ''' imported stores 100. A new RequestId is generated on every call, and the keys are written
    ''' before the model state is passed to the save call.
    ''' </summary>
    Private Sub SaveDataSyncLog(ByVal portmodelState As Unique.Utilities.ModelState, ByVal switchGUID As System.Guid, ByVal recordsImported As Integer, ByVal syncType As System.Byte)
        'Log for Dump
        Dim recordsOutofSync As Integer = GetOutOfSyncCount(switchGUID, syncType)

        portmodelState.HashTable("OutofSyncCount") = (recordsOutofSync - recordsImported)
        portmodelState.HashTable("SyncType") = syncType
        portmodelState.HashTable("RequestId") = System.Guid.NewGuid

        Do_SaveDumpInfoToSwitchSyncLog_EWSD(portmodelState)
    End Sub
#End Region

#End Region

#Region " Switch Dump Methods "

#Region " GetSwitchDumpData "
    ''' <Summary></Summary>
    ''' <Remark></Remark>
    Private Function GetSwitchDumpData(ByVal switchGUID As Guid, ByVal switchType As Byte, ByVal syncType As Byte) As DataTable
        '
        '  This is the only place in switchsync.vb that will change based on the switchType.
        '

        Dim reportName As String = ""
        ' Only EWSD switches are supported; each sync type maps to one report name.
        If switchType = DTO.Table.Switch.SwitchType.EWSD Then
            If syncType = Schema.DataSync.EWSDSyncType.Set_Device_Sync Then
                reportName = Unique.CAIRS.Common.SwitchReports.SwitchReportNames.EWSD_Full_Switch_Dump.ToString
            ElseIf syncType = Schema.DataSync.EWSDSyncType.REMOTEDN Then
                reportName = Unique.CAIRS.Common.SwitchReports.SwitchReportNames.EWSD_Parsed_RemoteDN.ToString
            ElseIf syncType = Schema.DataSync.EWSDSyncType.FKM_Sync Then
                reportName = Unique.CAIRS.Common.SwitchReports.SwitchReportNames.EWSD_Feature_Key_Map.ToString
            ElseIf syncType = Schema.DataSync.EWSDSyncType.Hunt_Group_Sync Then
                reportName = Unique.CAIRS.Common.SwitchReports.SwitchReportNames.EWSD_MultiLine_Hunt_Group.ToString
            ElseIf syncType = Schema.DataSync.EWSDSyncType.HUNTGROUPPILOT Then
            Else
                ' Any sync type other than the five listed throws here; HUNTGROUPPILOT is accepted
                ' without choosing a report.
                Throw New UniqueException("Sync Type not implemented.")
            End If
        Else
            Throw New UniqueException("Switch Type not implemented.")
        End If

        'Get the generated output data
        Dim reports As SwitchReports = New SwitchReports()
        ' Report data is fetched by report name for this switch.
        Dim ds As DataSet = reports.GetReportData(reportName, switchGUID)

        ' Returning here happens before any deletion, so a missing report leaves the previously
        ' stored rows for the switch in place.
        If ds Is Nothing Then
            Return Nothing
        End If

        ' A full dump replaces this switch's stored remote DN and set device rows: old rows are
        ' deleted first, then the new ones are inserted.
        If reportName = Unique.CAIRS.Common.SwitchReports.SwitchReportNames.EWSD_Full_Switch_Dump.ToString Then
            'Delete previous remote DNs for this switch from the table
            DeleteSwitchReportsEWSDRemoteDN_SwitchGUID(switchGUID)

            'Delete previous rows for this switch from the table
            DeleteSwitchReportsEWSDSetDevice_SwitchGUID(switchGUID)

            ' The remote DN table is optional in the report. The clone copies only its columns,
            ' and the added switchGUID column's default stamps every merged row with this switch.
            If ds.Tables.Contains("REMOTE DN") Then
                Dim remoteDNTable As DataTable = ds.Tables("REMOTE DN").Clone
                remoteDNTable.Columns.Add("switchGUID", GetType(Guid))
                remoteDNTable.Columns("switchGUID").DefaultValue = switchGUID
                remoteDNTable.Merge(ds.Tables("REMOTE DN"), True)

                UpdateSwitchReportsEWSDRemoteDNTable(remoteDNTable)
                ' The local copy is emptied once its rows have been written.
                remoteDNTable.Clear()
            End If

            'Insert all the new rows for this run
            Using switchDumpTable As DataTable = ds.Tables("EWSDSetDevice").Clone
                ' Extra GUID columns are added empty to match the SwitchReports set device table.
                ' The two "_TEMP" columns are renamed to their final names after the class code
                ' columns are dropped.
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.LineSimpleGUID.ToString, GetType(Guid))
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.SetMainGUID.ToString, GetType(Guid))
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.SetTemplateGUID.ToString, GetType(Guid))
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.SetDeviceGUID.ToString, GetType(Guid))
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.SetTypeGUID.ToString, GetType(Guid))
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.NumberPlanSiteAssociationGUID.ToString & "_TEMP", GetType(Guid))
                switchDumpTable.Columns.Add(Schema.SwitchReports_EWSD_SetDevice.Fields.NumberPlanListingGUID.ToString & "_TEMP", GetType(Guid))
                ' Sets the default on the switchGUID column that the cloned parser table must
                ' already contain, so merged rows without a value get this switch.
                switchDumpTable.Columns("switchGUID").DefaultValue = switchGUID
                switchDumpTable.Merge(ds.Tables("EWSDSetDevice"), True)
                ' The source DataSet is cleared after the merge; the rows now live in
                ' switchDumpTable.
                ds.Clear()
                ' Runs before LineClassCode and DataLineClassCode are removed, so those columns
                ' are still present while it runs.
                PopulateAccessRestriction(switchDumpTable, switchGUID)
                switchDumpTable.Columns.Remove(SwitchReportParser.EWSD.FullSwitchDump.FinalOutputFields.LineClassCode.ToString)
                switchDumpTable.Columns.Remove(SwitchReportParser.EWSD.FullSwitchDump.FinalOutputFields.DataLineClassCode.ToString)
                'rename columns so they are easier to transpose
                switchDumpTable.Columns(Schema.SwitchReports_EWSD_SetDevice.Fields.NumberPlanSiteAssociationGUID.ToString & "_TEMP").ColumnName = Schema.SwitchReports_EWSD_SetDevice.Fields.NumberPlanSiteAssociationGUID.ToString
                ' Renaming after the removals gives the table the column names of the target table
                ' before the insert.
                switchDumpTable.Columns(Schema.SwitchReports_EWSD_SetDevice.Fields.NumberPlanListingGUID.ToString & "_TEMP").ColumnName = Schema.SwitchReports_EWSD_SetDevice.Fields.NumberPlanListingGUID.ToString
                'this inserts the rows into the table
                UpdateSwitchReportsEWSDSetDeviceTable(switchDumpTable)

                Return switchDumpTable
            End Using

        ElseIf reportName = Unique.CAIRS.Common.SwitchReports.SwitchReportNames.EWSD_Feature_Key_Map.ToString Then
            ' The feature key map report returns its named table; every other report type returns
            ' its first table.
            Return ds.Tables("EWSDFeatureKeyMap")
        Else
            Return ds.Tables(0)
        End If


    End Function

#End Region


#End Region

End Class
