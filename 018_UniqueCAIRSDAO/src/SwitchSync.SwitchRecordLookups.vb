' Builds the lookup data that SwitchSync uses to line up switch-side sync records with database
' records. The set-device lookup starts from either a number plan listing or a port. It follows
' the set, button, line properties, active port, feature key map, intercom, call pickup and button
' feature tables, and flattens what it finds into one new row of the caller's table. The port and
' key-feature lookups first load the sync record by its GUID through DisplayBuilderHelper under
' the current user's privileges. They then build searches from that record's values and load the
' matching database data into the same DataSet, throwing UniqueException when the sync record
' comes back empty.
Imports Microsoft.VisualBasic
Imports System
Imports Unique.Cairs
Imports System.Collections.Generic
Imports Unique.Utilities
Imports System.Data
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.DB
Imports Unique.Utilities.Search
Imports Unique.Utilities.StringManip
Imports Unique.DTO.Table
Imports Unique.CAIRS.Common.BusinessRules
Imports Unique.CAIRS.Common.SwitchAPI
Imports Unique.CAIRS.Common.StatusCodes
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Audit
Imports Unique.CoreBase
Imports Infragistics2.Documents.Report
Imports Infragistics2.Documents.Report.Document
Imports Unique.CAIRS.DAO.Extensions
Partial Public Class SwitchSync
  Implements IDAOHandler

#Region "Private Variables"

#End Region


  ''' <summary>
  ''' Appends at most one row to dtSwitchSyncNSetDeviceList and returns that same table. Only the
  ''' first row of each lookup is used, except for the button's features, which are all walked. The
  ''' table must already carry the SwitchSyncNSetDeviceList column names, since every value is set
  ''' by column name.
  ''' </summary>
  Private Function GetSwitch_EWSD_SetDeviceRecords_FindRecord(ByVal switchguid As Guid, _
                                                          ByVal dtSwitchSyncNSetDeviceList As DataTable, ByVal itemGUID As Guid, Optional ByVal byDirectoryNumber As Boolean = False) As DataTable
    'If this is a DN line, join to port GUID
    ' as we are searching for a phone that may not be assigned to a DN
    Dim dnalpTmp As New Schema.View.DirectoryNumberAssigned
    Dim dtDefinitelyPort As DataTable
    ' With byDirectoryNumber True, itemGUID is read as a NumberPlanListing GUID. Otherwise it is a
    ' port GUID that must first be resolved to the set on that port.
    If byDirectoryNumber Then 'Get records by NumberPlanListing GUID
      dtDefinitelyPort = GetDirectoryNumberAssigned_NumberPlanListingGUID(itemGUID)
    Else
      Dim dtRelatedSetMain As DataTable = GetSetMain_PortGUID(itemGUID)
      Dim smTmp As Common.Schema.SetMain = New Common.Schema.SetMain
      Dim setguid As Guid = System.Guid.Empty
      ' When no set is found on the port, setguid stays Guid.Empty and is passed to the set lookup
      ' as it is.
      If dtRelatedSetMain.Rows.Count > 0 Then setguid = dtRelatedSetMain.Rows(0).Item(smTmp.Fn(Common.Schema.SetMain.Fields.GUID))
      dtDefinitelyPort = GetDirectoryNumberAssigned_SetGUID(setguid)
    End If

    ' An empty lookup appends nothing, and the caller's table is returned unchanged.
    If dtDefinitelyPort.Rows.Count > 0 Then
      Dim sbTmp As New Schema.SetButton, dnlTmp As New Schema.DirectoryLine, nplTmp As New Schema.NumberPlanListing
      ' Only the first assigned row is used, so further directory numbers matched by the same set
      ' or listing are not turned into rows here.
      Dim dr As DataRow = dtDefinitelyPort.Rows(0)
      ' These key columns are converted directly to Guid or String, so they must not be DBNull; a
      ' null value fails the conversion.
      Dim directorylineguid As Guid = dr.Item(dnlTmp.Fn(Schema.DirectoryLine.Fields.GUID))
      Dim setmainguid As Guid = dr.Item(sbTmp.Fn(Schema.SetButton.Fields.SetGUID))
      Dim setbuttonguid As Guid = dr.Item(dnlTmp.Fn(Schema.DirectoryLine.Fields.SetButtonGUID))
      Dim directorylinepropertiesguid As Guid = dr.Item(dnlTmp.Fn(Schema.DirectoryLine.Fields.DirLinePropsGUID))
      Dim numberplanlistingguid As Guid = dr.Item(dnlTmp.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID))
      Dim dnTmp As String = dr.Item(nplTmp.Fn(Schema.NumberPlanListing.Fields.Directory_Number))
      Dim dtSetButton As DataTable = GetSetButton_GUID(setbuttonguid)
      ' The button row must exist, because Rows(0) on an empty table throws.
      Dim drSetButton As DataRow = dtSetButton.Rows(0)
      ' Button_Number is narrowed to Byte, so it must fit 0 to 255. It becomes the SetKey column
      ' and the first part of the intercom string.
      Dim SetKey As Byte = drSetButton.Item(sbTmp.Fn(Schema.SetButton.Fields.Button_Number))
      'Get PortGUID by SetMainGUID
      Dim smTmp As New Common.Schema.SetMain
      Dim dtSetMain As DataTable = GetSetMain_GUID(setmainguid)
      Dim drSetMain As DataRow = dtSetMain.Rows(0)
      Dim portguid As Guid = drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.PortGUID))
      Dim linegroupguid As Guid = drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.LineGroupGUID))
      Dim paginggroupguid As Guid = Guid.Empty
      ' Optional set columns are null-checked so that a DBNull keeps the Guid.Empty or "" default.
      ' The output row therefore gets a value rather than DBNull for these columns.
      If drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.PagingGroupGUID)) IsNot DBNull.Value Then
        paginggroupguid = drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.PagingGroupGUID))
      End If

      Dim portguidactive As Guid = Guid.Empty
      If drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.PortGUIDActive)) IsNot DBNull.Value Then
        portguidactive = drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.PortGUIDActive))
      End If
      Dim FeatureKeyMapGUID As Guid = Guid.Empty
      If drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID)) IsNot DBNull.Value Then
        FeatureKeyMapGUID = drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.FeatureKeyMapGUID))
      End If
      Dim VoiceMailPilotNumber As String = ""
      If drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.VoiceMailPilotNumber)) IsNot DBNull.Value Then
        VoiceMailPilotNumber = drSetMain.Item(smTmp.Fn(Common.Schema.SetMain.Fields.VoiceMailPilotNumber))
      End If

      'Get Information from Alerting
      Dim dlpTmp As New Schema.DirectoryLineProperties
      ' Alerting and display values come from the directory line's properties row, which must
      ' exist. Each optional column keeps Guid.Empty or "" when it is null.
      Dim dtAlert As DataTable = GetDirectoryLineProperties_GUID(directorylinepropertiesguid)
      Dim drAlert As DataRow = dtAlert.Rows(0)
      Dim AlertGroupGUID As Guid = Guid.Empty
      If drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.AlertGroupGUID)) IsNot DBNull.Value Then
        AlertGroupGUID = drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.AlertGroupGUID))
      End If
      Dim SelectedAlertGroupGUID As Guid = Guid.Empty
      If drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.SelectedAlertGroupGUID)) IsNot DBNull.Value Then
        SelectedAlertGroupGUID = drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.SelectedAlertGroupGUID))
      End If
      Dim AnnouncementMessageGUID As Guid = Guid.Empty
      If drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.AnnouncementMessageGUID)) IsNot DBNull.Value Then
        AnnouncementMessageGUID = drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.AnnouncementMessageGUID))
      End If
      Dim ScheduleProfileGUID As Guid = Guid.Empty
      If drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.ScheduleProfileGUID)) IsNot DBNull.Value Then
        ScheduleProfileGUID = drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.ScheduleProfileGUID))
      End If
      Dim RoutingDestination As String = ""
      If drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.RoutingDestination)) IsNot DBNull.Value Then
        RoutingDestination = drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.RoutingDestination))
      End If
      ' DisplayPosition stays 0 when the column is null.
      Dim DisplayPosition As Integer
      If drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.DisplayPosition)) IsNot DBNull.Value Then
        DisplayPosition = drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.DisplayPosition))
      End If
      Dim DisplayName As String = ObjectToCStr(drAlert.Item(dlpTmp.Fn(Schema.DirectoryLineProperties.Fields.DisplayName)))

      'Get port card and number of the active port
      Dim PortCard As String = ""
      Dim PortNumber As Byte
      ' The card and number come from the active port (PortGUIDActive), not from PortGUID. With no
      ' active port, or no detail row for it, PortCard is "" and PortNumber is 0.
      If portguidactive <> Guid.Empty Then
        Dim pdTmp As New Schema.PortDetail
        Dim dtPortForSetButton As DataTable = GetPortDetail_PortGUID(portguidactive)
        If dtPortForSetButton.Rows.Count > 0 Then
          Dim drPortForSetButton As DataRow = dtPortForSetButton.Rows(0)
          PortCard = drPortForSetButton.Item(pdTmp.Fn(Schema.PortDetail.Fields.Card_Name))
          ' DisplayPortNumber is narrowed to Byte. It is also compared with each feature code's
          ' category further down.
          PortNumber = drPortForSetButton.Item(pdTmp.Fn(pdTmp.Fields.DisplayPortNumber))
        End If
      End If
      Dim ACD As String = ""
      ' The ACD group is taken from the first feature key map row, and stays "" when the set has
      ' no map or the map has no row.
      If FeatureKeyMapGUID <> Guid.Empty Then
        Dim fkmTmp As New Schema.FeatureKeyMap
        Dim dtACDItem As DataTable = GetFeatureKeyMap_FKMGUID(FeatureKeyMapGUID)
        If dtACDItem.Rows.Count > 0 Then
          Dim drACDItem As DataRow = dtACDItem.Rows(0)
          ACD = drACDItem.Item(fkmTmp.Fn(fkmTmp.Fields.ACDGroup))
        End If
      End If

      Dim igmTmp As New Schema.IntercomGroupMember
      Dim dtInterCom As DataTable = GetIntercomGroupMember_SetButtonGUID(setbuttonguid)
      Dim InterComgroupGUID As Guid
      Dim strIntercomgroup_GUID As String = ""
      Dim InterComgroupString As String = ""
      ' The intercom string is built as SetKey-IntercomGroupID, with -PortIntercomID added when
      ' that ID is nonzero. For example, set key 3, group ID "12" and port intercom ID 5 give
      ' "3-12-5", while port intercom ID 0 gives "3-12".
      If dtInterCom.Rows.Count > 0 Then
        Dim drInterCom As DataRow = dtInterCom.Rows(0)
        InterComgroupGUID = drInterCom.Item(igmTmp.Fn(Schema.IntercomGroupMember.Fields.IntercomGroupGUID))
        Dim PortIntercomID As Byte = drInterCom.Item(igmTmp.Fn(igmTmp.Fields.PortIntercomID))
        Dim igTmp As New Schema.IntercomGroup
        Dim dtIG As DataTable = GetIntercomGroup_IntercomGroupGUID(InterComgroupGUID)
        ' A membership row requires its intercom group row to exist; Rows(0) throws otherwise.
        Dim drIG As DataRow = dtIG.Rows(0)
        strIntercomgroup_GUID = drIG.Item(igTmp.Fn(igTmp.Fields.IntercomGroupID))
        InterComgroupString = SetKey & "-" & strIntercomgroup_GUID
        If PortIntercomID <> 0 Then InterComgroupString &= "-" & PortIntercomID
      End If


      'Get call Pickup for set button
      Dim cpugmTmp As New Schema.CallPickUpGroupMember
      Dim dtCallPickGrpMbr As DataTable = GetCallPickUpGroupMember_SetButtonGUID(setbuttonguid)
      Dim cpugGUID As Guid
      Dim CallPickUpGroup As String = ""
      ' Only the first pickup membership of the button counts, and its group's Pickup_Group_Number
      ' is converted to text with CStr.
      If dtCallPickGrpMbr.Rows.Count > 0 Then
        Dim drCallPickGrpMbr As DataRow = dtCallPickGrpMbr.Rows(0)
        cpugGUID = drCallPickGrpMbr.Item(cpugmTmp.Fn(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID))
        Dim cpugTmp As New Schema.CallPickUpGroup
        Dim dtCallPickGrp As DataTable = GetCallPickUpGroup_CallPickUpGroupGUID(cpugGUID)
        Dim drCallPickUp As DataRow = dtCallPickGrp.Rows(0)
        CallPickUpGroup = CStr(drCallPickUp.Item(cpugTmp.Fn(cpugTmp.Fields.Pickup_Group_Number)))
      End If


      'Get Feature Records for Set Button
      Dim sbfTmp As New Schema.SetButtonFeatures
      Dim dtSBFeatures As DataTable = GetSetButtonFeatures_SetButtonGUID(setbuttonguid)
      Dim SwitchFeatureString As String = ""
      Dim FeatureCode As String = ""
      Dim FeatureParam As String = ""
      Dim LastSwitchFeature As String = ""
      Dim PortType As Byte
      ' Each button feature contributes its Delete_Feature_Code, plus "-" and the button's feature
      ' text when that text is non-empty. The pieces are joined with commas. For example, code "A"
      ' with text "4000" followed by code "B" with no text gives "A-4000,B".
      If dtSBFeatures.Rows.Count > 0 Then
        Dim sfTmp As New Schema.SwitchFeature
        Dim sfcTmp As New Schema.SwitchFeatureCode
        For Each drSBFeatures As DataRow In dtSBFeatures.Rows
          SwitchFeatureString = drSBFeatures.Item(sbfTmp.Fn(sbfTmp.Fields.Switch_Feature_Text))
          Dim featureguid As Guid = drSBFeatures.Item(sbfTmp.Fn(Schema.SetButtonFeatures.Fields.SwitchFeatureGUID))
          Dim dtSwitchFeature As DataTable = GetSwitchFeature_GUID(featureguid)
          ' A feature GUID referenced by the button must have a SwitchFeature row, because Rows(0)
          ' throws otherwise.
          Dim drSwitchFeature As DataRow = dtSwitchFeature.Rows(0)
          FeatureCode = drSwitchFeature.Item(sfTmp.Fn(sfTmp.Fields.Feature_Name))
          Dim dtSwitchFeatureCode As DataTable = GetSwitchFeatureCode_FeatureGUID(featureguid)
          ' Each code row overwrites FeatureParam and PortType. The loop stops early only when
          ' PortNumber is nonzero and equals the row's Feature_Category; otherwise the last code
          ' row's values stand.
          For Each drSwitchFeatureCode As DataRow In dtSwitchFeatureCode.Rows
            'GetSwitchFeatureParameter From SwitchFeatureCode
            FeatureParam = drSwitchFeatureCode.Item(sfcTmp.Fn(sfcTmp.Fields.Delete_Feature_Code)) 'SwitchFeatureLabel to Switch Feature deactivate code
            PortType = drSwitchFeatureCode.Item(sfcTmp.Fn(sfcTmp.Fields.Feature_Category))
            If PortNumber <> 0 AndAlso PortNumber = PortType Then Exit For
          Next

          ' When a feature has no code rows, FeatureParam is still "", so only "-" and the text
          ' are added.
          If SwitchFeatureString <> "" Then FeatureParam &= "-" & SwitchFeatureString
          SwitchFeatureString = ""

          If LastSwitchFeature = "" Then
            LastSwitchFeature = FeatureParam
          Else
            LastSwitchFeature &= "," & FeatureParam
          End If
          ' The reset keeps one feature's code from carrying into a later feature that has no code
          ' rows. PortType is not reset, so it keeps the last value read across all features.
          FeatureParam = ""
        Next
      End If
      ' The row is created from the caller's table, so its schema decides which columns exist.
      Dim dtrNew As DataRow, snsdlTmp As New Schema.View.SwitchSyncNSetDeviceList
      dtrNew = dtSwitchSyncNSetDeviceList.NewRow
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DirectoryLineGUID)) = directorylineguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.NumberPlanListingGUID)) = numberplanlistingguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PortGUID)) = portguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID)) = switchguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PortString)) = PortCard
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number)) = dnTmp
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SetMainGUID)) = setmainguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.LineGroupGUID)) = linegroupguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PagingGroupGUID)) = paginggroupguid
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PortNumber)) = PortNumber
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SetKey)) = SetKey
      ' Location and IntercomGroup are always written as empty strings; the intercom data travels
      ' in InterComgroupString instead.
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Location)) = ""
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchFeatureString)) = LastSwitchFeature
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.IntercomGroup)) = ""
      ' PortType is the category of the last feature code read for this button, or 0 when the
      ' button has no features.
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.PortType)) = PortType

      '---------------------------
      'AlertGroup
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.AlertGroupGUID)) = AlertGroupGUID
      'SelectedAlertGroup
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SelectedAlertGroupGUID)) = SelectedAlertGroupGUID
      'AnnouncementMessage
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.AnnouncementMessageGUID)) = AnnouncementMessageGUID
      'ScheduleProfile
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.ScheduleProfileGUID)) = ScheduleProfileGUID
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.ACDGroup)) = ACD
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.CallPickUpGroup)) = CallPickUpGroup
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.InterComgroupString)) = InterComgroupString
      'RoutingDestination
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.RoutingDestination)) = RoutingDestination
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DisplayPosition)) = DisplayPosition
      dtrNew.Item(snsdlTmp.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DisplayName)) = DisplayName
      '---------------------------

      dtSwitchSyncNSetDeviceList.Rows.Add(dtrNew)
    End If

    ' The same table instance the caller passed is returned, whether or not a row was added.
    Return dtSwitchSyncNSetDeviceList

  End Function


  '(SwitchSync_EWSD_Port)
  Private Function GetSwitch_EWSD_PortRecords(ByVal SyncTableItemGUID As Guid, ByVal switchGUID As Guid) As DataSet
    Dim dtSwitchSync_EWSD_Port As New DataTable
    Dim sset As New Schema.SwitchSync_EWSD_Port

    ' Get the port group guid associated with the SwitchSync_EWSD_Port record...
    Dim portCard As String
    Dim dTmp As New DisplayBuilderHelper
    Dim sgNew As New Search.Group

    ' The sync record is selected by its own GUID.
    sgNew.AddItemToSearch(New Search.Item(Schema.SwitchSync_EWSD_Port.Fields.GUID.ToString(), "=", SyncTableItemGUID, DbType.Guid))
    ' The named display definition, filtered by m_UserPrivs, loads the sync record into a table
    ' named after Schema.SwitchSync_EWSD_Port.
    Dim dsEWSDPort As DataSet = dTmp.BuildDisplayDataByUserPrivileges("SwitchSync.List.EWSDPORTSYNC", Me.m_UserPrivs, sgNew)
    If dsEWSDPort.Tables(sset.TableName).Rows.Count > 0 Then
      ' The sync record's Port_Name is matched against Card_Name in the port detail data.
      portCard = dsEWSDPort.Tables(sset.TableName).Rows(0).Item(sset.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name))

      ' Get port guid associated with portCard and switch
      Dim sgPort As New Search.Group
      sgPort.AddItemToSearch(New Search.Item(Schema.PortDetail.Fields.Card_Name.ToString(), "=", portCard, DbType.String))

      ' Build the port group guid subquery 
      Dim pg As New Schema.PortGroup
      Dim dtPortGroup As DataTable = GetPortGroup_SwitchGUID(switchGUID)
      ' This Or-group holds one PortGroupGUID item per port group of the given switch, so matching
      ' card names are limited to that switch's ports.
      Dim sgPortGroup As New Search.Group(Search.SearchOperator.Or)

      For Each dr As DataRow In dtPortGroup.Rows
        Dim portGroupGUID As Guid = dr.Item(pg.Fn(pg.Fields.GUID))
        sgPortGroup.AddItemToSearch(New Search.Item(Schema.PortDetail.Fields.PortGroupGUID.ToString(), "=", portGroupGUID, DbType.Guid))
      Next

      ' The port-group group is nested inside the card-name search, so both conditions go into the
      ' same query.
      sgPort.AddGroupToSearch(sgPortGroup)

      ' dsEWSDPort is passed as the target DataSet, so the port info table is added alongside the
      ' sync table. The method's own return value is not used.
      dTmp.BuildDisplayDataByUserPrivileges("SwitchSync.List.CAIRSPORTINFO", Me.m_UserPrivs, sgPort, Nothing, Nothing, dsEWSDPort)

    Else
      ' Raised when the sync record is not returned, whether because it does not exist or because
      ' the user's privileges filter it out.
      Throw New UniqueException("Related data not found in table: " & sset.TableName & ", Contact Contoso.")
    End If

    Return dsEWSDPort

  End Function

  ''' <summary>
  ''' Loads the key-feature sync record by GUID, then adds two tables to the same DataSet. One holds
  ''' the database key features that match the record on this switch, and the other holds the
  ''' manufacturer feature rows for EWSD with the same parameter prefix.
  ''' </summary>
  Private Function GetSwitchKeyFeatureRecords(ByVal syncTableItemGUID As Guid, ByVal switchGUID As Guid) As DataSet
    Dim dtSwitchSync_EWSD_FeatureKey As New DataTable
    Dim sset As New Schema.SwitchSync_EWSD_KeyFeature
    Dim featureName As String
    Dim featureType As Int16
    Dim featureButton As String = ""

    Dim dTmp As New DisplayBuilderHelper
    Dim sgNew As New Search.Group
    sgNew.AddItemToSearch(New Search.Item(Schema.SwitchSync_EWSD_KeyFeature.Fields.GUID.ToString(), "=", syncTableItemGUID, DbType.Guid))
    Dim dsEWSDKeyFeature As DataSet = dTmp.BuildDisplayDataByUserPrivileges("SwitchSync.List.EWSDKEYFEATURESYNC", Me.m_UserPrivs, sgNew)

    If dsEWSDKeyFeature.Tables(sset.TableName).Rows.Count > 0 Then
      ' The name featureName holds SwitchFeatureDTID. SwitchFeatureTypeID is narrowed to Int16 to
      ' match the DbType.Int16 search item below.
      featureName = dsEWSDKeyFeature.Tables(sset.TableName).Rows(0).Item(sset.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchFeatureDTID))
      featureType = dsEWSDKeyFeature.Tables(sset.TableName).Rows(0).Item(sset.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchFeatureTypeID))
      ' The sync record's ButtonNumber is compared below against FeatureParameterPrefix as a
      ' string.
      featureButton = dsEWSDKeyFeature.Tables(sset.TableName).Rows(0).Item(sset.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber))

      ' All four items come from the same sync record and the given switch. They select
      ' key-feature view rows with the same feature identifier, type, prefix and switch.
      Dim sgKeyFeature As New Search.Group
      sgKeyFeature.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncKeyFeatureList.Fields.SwitchFeatureDTID.ToString(), "=", featureName, DbType.String))
      sgKeyFeature.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncKeyFeatureList.Fields.SwitchFeatureTypeID.ToString(), "=", featureType, DbType.Int16))
      sgKeyFeature.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncKeyFeatureList.Fields.FeatureParameterPrefix.ToString(), "=", featureButton, DbType.String))
      sgKeyFeature.AddItemToSearch(New Search.Item(Schema.View.SwitchSyncKeyFeatureList.Fields.SwitchGUID.ToString(), "=", switchGUID, DbType.Guid))

      dTmp.BuildDisplayDataByUserPrivileges("SwitchSync.List.CAIRSKEYFEATUREINFO", Me.m_UserPrivs, sgKeyFeature, Nothing, Nothing, dsEWSDKeyFeature)

      Dim sgKeyFeatureManufacturer As New Search.Group
      ' The manufacturer search is keyed on the EWSD switch type and the prefix only, not on
      ' switchGUID.
      sgKeyFeatureManufacturer.AddItemToSearch(New Search.Item(Schema.View.FkmFeatureManufacturer.Fields.Switch_Type.ToString(), "=", Unique.DTO.Table.Switch.SwitchType.EWSD, DbType.Int16))
      sgKeyFeatureManufacturer.AddItemToSearch(New Search.Item(Schema.View.FkmFeatureManufacturer.Fields.FeatureParameterPrefix.ToString(), "=", featureButton, DbType.String))

      ' This result is added to dsEWSDKeyFeature as well, so the caller gets the sync, key-feature
      ' and manufacturer tables in one DataSet.
      dTmp.BuildDisplayDataByUserPrivileges("SwitchSync.List.CAIRSFEATUREMANUFACTURER", Me.m_UserPrivs, sgKeyFeatureManufacturer, Nothing, Nothing, dsEWSDKeyFeature)
    Else
      ' Raised when the key-feature sync record is not returned for this user.
      Throw New UniqueException("Related data not found in table: " & sset.TableName & ", Contact Contoso.")
    End If

    Return dsEWSDKeyFeature

  End Function

End Class
