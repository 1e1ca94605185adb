' Removes a set, or one button of a set, from the database when a sync record reports that the set
' is not in the switch. It also holds a helper that finds a set type's primary button number and a
' button's feature type, plus three data-sync classes. DoNotInSwitch reads the record's "_CAIRS"
' columns and gets the primary key through SetSync_SharedProcs. PrepEntireSetDelete then builds a
' SetManagement model state: a DELETE of the whole set for the primary button, otherwise an UPDATE
' carrying the loaded set DataSet with that button's rows marked deleted. The three subclasses
' bind the ConfiguredSetDataSync behaviour to their own table name, action keys and extra search
' filter.
Imports System.IO
Imports Unique.CAIRS.DAO.Helper
Imports Unique.CAIRS.DAO.StatusHandling
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Custom
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Diagnostics
Imports Unique.CAIRS.DAO.DataLoader
Imports Unique.CAIRS.DAO.DataLoader.SetManagement

#Region "Set Synchronization Classes"

''' <summary>
''' Handles one not-in-switch record per call. The fields hold values read from that record between
''' the helper methods, so an instance must not process two records at once.
''' </summary>
Public Class SetSync_NotInSwitch

    ''' <summary>
    ''' The schema objects are used only to build column names through Fn; they hold no row data.
    ''' </summary>
    Private m_base As Unique.CAIRS.DAO.DAOBase
    Private m_schSetMain As New Common.Schema.SetMain
    Private m_schSetButton As New Common.Schema.SetButton
    Private m_schDirectoryLine As New Common.Schema.DirectoryLine
    Private m_schDirLineProp As New Common.Schema.DirectoryLineProperties

    Private m_switchType As Integer
    Private m_buttonNumber As Integer
    Private m_buttonType As Integer
    Private m_buttonChannel As Integer
    Private m_setGuid As Guid
    ''' <summary>
    ''' These hold column names, not values: the button GUID and directory line GUID columns that
    ''' PrepEntireSetDelete reads from the record.
    ''' </summary>
    Private m_buttonName, m_directoryName As String
    Private m_setTypeGuid As Guid
    ''' <summary>
    ''' Button number of the set type's primary button. It is 0 when GetPrimaryKey cannot find the
    ''' set type for the switch type.
    ''' </summary>
    Private m_primaryKey As Integer

    Private m_setManag As SetManagement
    ''' <summary>
    ''' Request built by PrepEntireSetDelete and passed to ProcessRequest. GetInitialValues clears
    ''' it for each record.
    ''' </summary>
    Private m_setManagMs As ModelState

    Public Sub New(ByVal p_base As Unique.CAIRS.DAO.DAOBase)
        m_base = p_base
        m_setManag = New SetManagement

    End Sub

    ''' <summary>
    ''' The order of steps matters: GetInitialValues must fill set type and switch type before
    ''' SyncSharedProcs looks up the primary key, and the key must be known before
    ''' PrepEntireSetDelete compares it with the button number. Each phase's time is logged once, in
    ''' milliseconds, at diagnostic level.
    ''' </summary>
    Friend Sub DoNotInSwitch(ByVal SyncSharedProcs As SetSync_SharedProcs, ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands,
                             ByVal serviceLog As Common.Helpers.DAOCore.Log.ServiceLogHelper, ByVal setLoader As Unique.CAIRS.DAO.DataLoader.SetManagement.SetLoader)

        Dim debugTimer As New Stopwatch
        Dim timerMiliSeconds As Long

        Dim processingDetails = ""
        debugTimer.Start()

        '*** Load initial values
        Me.GetInitialValues(record, mySyncCommands)
        SyncSharedProcs.SetType = m_setTypeGuid
        SyncSharedProcs.SwitchType = m_switchType
        ' When no set type matches this switch type, the key falls back to 0. The record is then
        ' treated as the main button only if its button number, type and channel are all 0.
        Try
            SyncSharedProcs.GetPrimaryKey(mySyncCommands)
            m_primaryKey = SyncSharedProcs.PrimaryKey
        Catch ex As InvalidDataException
            m_primaryKey = 0
        End Try

        mySyncCommands.SetExist.SetMainGUID = m_setGuid
        ' If the set no longer exists there is nothing to delete, so the method returns without
        ' logging anything.
        If Not mySyncCommands.SetExist.ExecuteScalar Then Exit Sub

        ' See if main set is a cairs2000 set
        Dim primaryKeyCheck As String = record(Common.Schema.SetMain.Fields.C2KPrimaryKey.ToString & "_CAIRS").ToString
        ' For C2000 switches, a non-empty C2KPrimaryKey column in the record replaces the
        ' looked-up primary key.
        If primaryKeyCheck <> "" AndAlso m_switchType = Unique.DTO.Table.Switch.SwitchType.C2000 Then m_primaryKey = primaryKeyCheck

        debugTimer.Stop()
        timerMiliSeconds = debugTimer.ElapsedMilliseconds
        processingDetails = "Found Record. Load Initial: " & timerMiliSeconds
        ' Reset before Start so each logged figure is that phase's own time rather than a running
        ' total.
        debugTimer.Reset()
        debugTimer.Start()

        '*** Get necessary extracts of set to process
        '*** This modelstate contains everything to process the entire set
        Dim PrepForDeleteOk As Boolean = PrepEntireSetDelete(record, mySyncCommands, setLoader)

        debugTimer.Stop()
        timerMiliSeconds = debugTimer.ElapsedMilliseconds
        processingDetails = processingDetails & ", Prep Set Delete: " & timerMiliSeconds

        debugTimer.Reset()
        debugTimer.Start()

        ' The request runs only when preparation succeeded. A set missing from the database, or a
        ' load without a DataSet, skips it, but the timings are still logged.
        If PrepForDeleteOk Then m_setManag.ProcessRequest(m_setManagMs, m_base.UserPrivileges)

        debugTimer.Stop()
        timerMiliSeconds = debugTimer.ElapsedMilliseconds
        processingDetails = processingDetails & ", Process Delete: " & timerMiliSeconds

        serviceLog.UpdateMessage("DoNotInSwitch. " & processingDetails, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)

    End Sub

    ''' <summary>
    ''' Each column name is a schema field name plus "_CAIRS". Where Fn is called with True, the
    ''' dots are removed from the returned name before the suffix is added.
    ''' </summary>
    Private Sub GetInitialValues(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands)

        ' Cleared first so a previous record's request cannot reach ProcessRequest if this record
        ' stops early.
        m_setManagMs = Nothing

        Dim setTypeGuidColName As String = m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetTypeGUID, False) & "_CAIRS"
        Dim switchGuidColName As String = m_schSetMain.Fn(Common.Schema.SetMain.Fields.SwitchGUID, False) & "_CAIRS"
        Dim buttonNumberColName As String = m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number, False) & "_CAIRS"
        Dim buttonTypeColName As String = m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Type, False) & "_CAIRS"
        Dim buttonChannelColName As String = m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Channel, False) & "_CAIRS"
        Dim setGuidColName As String = m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetGUID, True).Replace(".", "") & "_CAIRS"
        m_buttonName = m_schSetButton.Fn(Common.Schema.SetButton.Fields.BUTTON_NAME, True).Replace(".", "") & "_CAIRS"
        m_directoryName = m_schDirectoryLine.Fn(Common.Schema.DirectoryLine.Fields.DirectoryName, True).Replace(".", "") & "_CAIRS"
        Dim callingTechnRestriction As String = m_schDirLineProp.Fn(Common.Schema.DirectoryLineProperties.Fields.CallingTechnicologyRestrictionIsActive, True).Replace(".", "") & "_CAIRS"

        m_setTypeGuid = GuidHelper.ObjectToGuid(record(setTypeGuidColName))

        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(record(switchGuidColName))
        mySyncCommands.SwitchTypeFromSwitch.SwitchGUID = switchGuid
        ' The switch type comes from a query on the switch GUID, not from the record itself.
        m_switchType = mySyncCommands.SwitchTypeFromSwitch.ExecuteScalar

        ' These are assigned straight from the row. A DBNull in any of the three columns throws
        ' when converted to Integer.
        m_buttonNumber = record(buttonNumberColName)
        m_buttonType = record(buttonTypeColName)
        m_buttonChannel = record(buttonChannelColName)

        m_setGuid = GuidHelper.ObjectToGuid(record(setGuidColName))

    End Sub

    ''' <summary>
    ''' Returns False only when the set device is not in the database or the loaded state has no
    ''' DataSet. Example: primary key 1 and a record with button 1, type 0, channel 0 gives a
    ''' whole-set DELETE; button 3 gives an UPDATE that removes button 3's rows.
    ''' </summary>
    Private Function PrepEntireSetDelete(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands, ByVal setLoader As Unique.CAIRS.DAO.DataLoader.SetManagement.SetLoader) As Boolean

        If m_primaryKey = m_buttonNumber AndAlso m_buttonType = 0 AndAlso m_buttonChannel = 0 Then

            '*** This is the main or control button for the set (it won't be in the switch) so just delete the set...
            '*** ...this will effectively delete the entire set from the database
            m_setManagMs = New ModelState("SetManagement.DELETE")
            ' The DELETE request carries only the set GUID, keyed "GUID".
            m_setManagMs.HashTable.Add("GUID", m_setGuid)
        Else

            ' Load the Set using setLoader. Done so it leverages the cache
            Try
                ' Loading through setLoader reuses its cache instead of querying again for each
                ' button of the same set.
                m_setManagMs = setLoader.LoadSet(m_setGuid)
            Catch ex As ApplicationException
                ' Only the exact missing-device message is turned into False. Any other
                ' ApplicationException is raised again as a new ApplicationException that carries
                ' only the message.
                If ex.Message = "Set Device was not found in the database." Then
                    Return False
                End If
                Throw New ApplicationException(ex.Message)
            End Try
            If Not m_setManagMs.HashTable.Contains("DataSet") Then Return False

            ' DataRow.Delete marks rows as Deleted instead of removing them (newly added rows
            ' excepted). The UPDATE can therefore send them to the database as deletions.
            Dim ds As DataSet = DirectCast(m_setManagMs.HashTable("DataSet"), DataSet)
            Dim buttonGuid As Guid = GuidHelper.ObjectToGuid(record(m_buttonName))
            Dim dlGuid, portGuid As Guid

            ' If the column is null, the GUID stays Guid.Empty, and the later filter on it then
            ' looks for Guid.Empty.
            If Not record("DirectoryLineGUID") Is DBNull.Value Then dlGuid = GuidHelper.ObjectToGuid(record(m_directoryName))
            If Not record(Common.Schema.SetMain.Fields.PortGUID.ToString) Is DBNull.Value Then portGuid = GuidHelper.ObjectToGuid(record(Common.Schema.SetMain.Fields.PortGUID.ToString))

            Dim rows() As DataRow

            'NOTE: Delete row does not delete children so children must be explicitly deleted for the deleted row

            'NOTE: Setbutton deletion here
            '*** Delete the set button from the set
            rows = ds.Tables("SetButtonFeaturesDetailed").Select((Common.Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID).ToString & " = '" & buttonGuid.ToString & "'")
            ' Select returns a fixed array, so deleting its rows inside the loop does not shift
            ' the entries still to be visited.
            If rows.Length > 0 Then
                For ptr As Integer = rows.Length - 1 To 0 Step -1
                    rows(ptr).Delete()
                Next ptr
            End If

            'NOTE: CallPickUpGroupMember deletion here
            rows = ds.Tables(Common.Schema.CallPickUpGroupMember.TblName).Select((Common.Schema.CallPickUpGroupMember.Fields.SetButtonGuid).ToString & " = '" & buttonGuid.ToString & "'")
            If rows.Length > 0 Then
                For ptr As Integer = rows.Length - 1 To 0 Step -1
                    rows(ptr).Delete()
                Next ptr
            End If

            'NOTE: IntercomGroupMember deletion here
            rows = ds.Tables("IntercomGroupMember").Select((Common.Schema.IntercomGroupMember.Fields.SetButtonGuid).ToString & " = '" & buttonGuid.ToString & "'")
            If rows.Length > 0 Then
                For ptr As Integer = rows.Length - 1 To 0 Step -1
                    rows(ptr).Delete()
                Next ptr
            End If

            'NOTE: AutomaticCallDistributionMember deletion here
            rows = ds.Tables("AutomaticCallDistributionMember").Select((Common.Schema.AutomaticCallDistributionMember.Fields.DirectoryLineGUID).ToString & " = '" & dlGuid.ToString & "'")
            If rows.Length > 0 Then
                For ptr As Integer = rows.Length - 1 To 0 Step -1
                    rows(ptr).Delete()
                Next ptr
            End If

            'NOTE: DirectoryLine deletion here
            rows = ds.Tables("DirectoryLine").Select((Common.Schema.DirectoryLine.Fields.SetButtonGUID).ToString & " = '" & buttonGuid.ToString & "'")
            If rows.Length > 0 Then
                For ptr As Integer = rows.Length - 1 To 0 Step -1
                    rows(ptr).Delete()
                Next ptr
            End If

            ' Every switch type currently returns True here, so this step always runs.
            If IndependentDirectoryLinePropertiesRecord(m_switchType) Then
                ' The DirectoryLineProperties row is found by a GUID equal to the button's GUID.
                rows = ds.Tables("DirectoryLineProperties").Select("GUID = '" & buttonGuid.ToString & "'")
                If rows.Length > 0 Then
                    For ptr As Integer = rows.Length - 1 To 0 Step -1
                        rows(ptr).Delete()
                    Next ptr
                End If
            End If

            ' The SetButton row is deleted last, after all the child rows that refer to it,
            ' because deleting it does not remove its children.
            rows = ds.Tables("SetButton").Select("GUID = '" & buttonGuid.ToString & "'")
            If rows.Length > 0 Then
                For ptr As Integer = rows.Length - 1 To 0 Step -1
                    rows(ptr).Delete()
                Next ptr
            End If

            ' Switching the key to UPDATE makes ProcessRequest save the edited DataSet instead of
            ' deleting the whole set.
            m_setManagMs.ActionKey = "SetManagement.UPDATE"
            m_setManagMs.HashTable("DataSet") = ds

        End If

        Return True

    End Function

    ''' <summary>
    ''' The Select Case has only a Case Else, so the result is True for every switch type passed in.
    ''' </summary>
    Private Function IndependentDirectoryLinePropertiesRecord(ByVal switchType As Unique.DTO.Table.Switch.SwitchType) As Boolean

        Select Case switchType
            Case Else
                Return True
        End Select

    End Function

End Class

''' <summary>
''' The caller sets SetType and SwitchType before GetPrimaryKey, and PortGUID and SwitchGUID before
''' GetFeatureType. The results are read back through PrimaryKey and FeatureType.
''' </summary>
Friend Class SetSync_SharedProcs

    Private m_base As Unique.CAIRS.DAO.DAOBase
    Private m_setTypeGUID As Guid
    Private m_switchType As Integer
    Private m_primaryKey As Integer
    Private m_schDirLine As New Common.Schema.DirectoryLine
    Private m_portGUID As Guid
    Private m_switchGUID As Guid
    Private m_featureType As Integer

    Friend Sub New(ByVal p_base As Unique.CAIRS.DAO.DAOBase)
        m_base = p_base

    End Sub

    Public WriteOnly Property SetType As Guid
        Set(value As Guid)
            m_setTypeGUID = value
        End Set
    End Property

    Public WriteOnly Property SwitchType As Integer
        Set(value As Integer)
            m_switchType = value
        End Set
    End Property

    Public ReadOnly Property PrimaryKey As Integer
        Get
            Return m_primaryKey
        End Get
    End Property

    Public WriteOnly Property PortGUID As Guid
        Set(value As Guid)
            m_portGUID = value
        End Set
    End Property

    Public WriteOnly Property SwitchGUID As Guid
        Set(value As Guid)
            m_switchGUID = value
        End Set
    End Property

    Public ReadOnly Property FeatureType As Integer
        Get
            Return m_featureType
        End Get
    End Property

    ''' <summary>
    ''' Runs two lookups. The first maps the set type and switch type to a switch-specific set type
    ''' GUID; the second reads that type's primary button number.
    ''' </summary>
    Friend Sub GetPrimaryKey(ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands)

        mySyncCommands.SetTypeBySwitch.SetTypeGUID = m_setTypeGUID
        mySyncCommands.SetTypeBySwitch.SwitchType = m_switchType
        Dim setTypeBySwitchTypeGUID As Guid = mySyncCommands.SetTypeBySwitch.ExecuteScalar

        If setTypeBySwitchTypeGUID = Guid.Empty Then
            ' DoNotInSwitch catches this exception and uses 0 as the key.
            Throw New IO.InvalidDataException("Unable to locate the switch type for this set")
        End If

        'NOTE: No primary key for a virtual button
        mySyncCommands.PrimaryKeyFromSetTypeVirtualButton.SetTypeBySwitchTypeGUID = setTypeBySwitchTypeGUID
        ' On the exception above this line is not reached, so PrimaryKey keeps the value from any
        ' earlier call.
        m_primaryKey = mySyncCommands.PrimaryKeyFromSetTypeVirtualButton.ExecuteScalar()

    End Sub

    ''' <summary>
    ''' Without a directory number the button is Virtual (7). With a directory line but no port it
    ''' is Physical (6). With a port, the switch's port type is used; port type 5 (DataEquipped) is
    ''' refined by the set category, so category Standard gives 9.
    ''' </summary>
    Friend Sub GetFeatureType(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands)

        ' This reads the directory number column under its unqualified name, with no "_CAIRS"
        ' suffix.
        Dim directoryLineExists As Boolean = Not record(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.DirectoryNumber, False)) Is DBNull.Value

        If directoryLineExists Then
            If m_portGUID <> Guid.Empty Then

                'NOTE: Feature Type 5 DataEquipped
                mySyncCommands.PortTypeFromPortBySwitch.SwitchGUID = m_switchGUID
                mySyncCommands.PortTypeFromPortBySwitch.PortGUID = m_portGUID
                m_featureType = mySyncCommands.PortTypeFromPortBySwitch.ExecuteScalar
                ' A null SetTypeGUID, or a category other than the four below, leaves the value as
                ' DataEquipped.
                If m_featureType = FeatureTypes.DataEquipped AndAlso record(Common.Schema.SetMain.Fields.SetTypeGUID.ToString) IsNot DBNull.Value Then
                    Select Case Unique.CAIRS.DAO.SetType.DoGetSetCategoryUsingSetTypeGUID(record(Common.Schema.SetMain.Fields.SetTypeGUID.ToString))
                        Case Common.Schema.SetType.CategoryType.Lite
                            m_featureType = FeatureTypes.Lite
                        Case Common.Schema.SetType.CategoryType.Standard
                            m_featureType = FeatureTypes.Standard
                        Case Common.Schema.SetType.CategoryType.ITR1
                            m_featureType = FeatureTypes.ITR1
                        Case Common.Schema.SetType.CategoryType.ITR2
                            m_featureType = FeatureTypes.ITR2
                    End Select
                End If
            Else
                m_featureType = FeatureTypes.Physical
            End If
        Else
            m_featureType = FeatureTypes.Virtual
        End If

    End Sub

End Class
#End Region

#Region " Subclassed Synchronization Classes "

'****************************************************************************************
Public Class FeatureKeyMapDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())

    End Sub

    ''' <summary>
    ''' Shared because it must run before the base constructor. Both the parent and the delete field
    ''' are ConfiguredSetGUID, so records are grouped and deleted by configured set.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.FeatureKeyMapDataSync, "FeatureKeyMapDataSync")
        helper.ParentGuidFieldName = SwitchSyncCommonFields.ConfiguredSetGUID.ToString
        helper.DeleteFieldName = SwitchSyncCommonFields.ConfiguredSetGUID.ToString
        helper.SourceSchema = New Common.Schema.FeatureKeyMapDataSync
        helper.Displays.InsertUpdate = "FeatureKeyMapDataSync.InsertUpdate"
        helper.Displays.List = "FeatureKeyMapDataSync.List"
        Return helper

    End Function

    ''' <summary>
    ''' Two action keys are handled here; any other key goes to the base class unchanged. The same
    ''' pattern repeats in each subclass below.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        Dim doStatusCounts As Boolean = False
        Dim doSetGoodRecordsToInProcess As Boolean = False

        Select Case p_modelState.ActionKey
            Case "FeatureKeyMapDataSync.LIST.GetStatusCounts"
                doStatusCounts = True
            Case "FeatureKeyMapDataSync.UPDATE.SetGoodRecordsToInProcess"
                doSetGoodRecordsToInProcess = True
        End Select

        If doStatusCounts Then
            DoGetStatusCounts(p_modelState)
        ElseIf doSetGoodRecordsToInProcess Then
            Me.DoSetGoodRecordsToInProcess(p_modelState)
        Else
            MyBase.ManageCustomActionKey(p_modelState)
        End If

    End Sub

    ''' <summary>
    ''' The tableName argument is ignored; the base class always gets this class's own table name.
    ''' IsProcessing and SetRecordsToInProcess do the same.
    ''' </summary>
    Protected Overrides Function GetCounts(ByVal projectGuid As System.Guid, ByVal tableName As String) As DataTable

        Return MyBase.GetCounts(projectGuid, "FeatureKeyMapDataSync")

    End Function

    Protected Overrides Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean

        Return MyBase.IsProcessing(projectGuid, "FeatureKeyMapDataSync")

    End Function

    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer

        Return MyBase.SetRecordsToInProcess(projectGuid, "FeatureKeyMapDataSync", searchCriteriaText, notInSwitch)

    End Function

    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)

        ' The search text filters by an exact string match on FeatureIndex.
        cmdBldr.AddSQLExpression(Common.Schema.FeatureKeyMapFeatIndex.Fields.FeatureIndex.ToString, "=", searchText, DbType.String)

    End Sub

End Class

''' <summary>
''' Same structure as FeatureKeyMapDataSync, except that its search text names a hunt group that
''' must first be turned into a GUID.
''' </summary>
Public Class HuntGroupMemberDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.HuntGroupMemberDataSync, "HuntGroupMemberDataSync")
        helper.ParentGuidFieldName = SwitchSyncCommonFields.ConfiguredSetGUID.ToString
        helper.DeleteFieldName = SwitchSyncCommonFields.ConfiguredSetGUID.ToString
        helper.SourceSchema = New Common.Schema.HuntGroupMemberDataSync
        helper.Displays.InsertUpdate = "HuntGroupMemberDataSync.InsertUpdate"
        helper.Displays.List = "HuntGroupMemberDataSync.List"
        Return helper

    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        Dim doStatusCounts As Boolean = False
        Dim doSetGoodRecordsToInProcess As Boolean = False

        Select Case p_modelState.ActionKey
            Case "HuntGroupMemberDataSync.LIST.GetStatusCounts"
                doStatusCounts = True
            Case "HuntGroupMemberDataSync.UPDATE.SetGoodRecordsToInProcess"
                doSetGoodRecordsToInProcess = True
        End Select

        If doStatusCounts Then
            DoGetStatusCounts(p_modelState)
        ElseIf doSetGoodRecordsToInProcess Then
            Me.DoSetGoodRecordsToInProcess(p_modelState)
        Else
            MyBase.ManageCustomActionKey(p_modelState)
        End If

    End Sub

    Protected Overrides Function GetCounts(ByVal projectGuid As System.Guid, ByVal tableName As String) As DataTable

        Return MyBase.GetCounts(projectGuid, "HuntGroupMemberDataSync")

    End Function

    Protected Overrides Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean

        Return MyBase.IsProcessing(projectGuid, "HuntGroupMemberDataSync")

    End Function

    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer

        Return MyBase.SetRecordsToInProcess(projectGuid, "HuntGroupMemberDataSync", searchCriteriaText, notInSwitch)

    End Function

    ''' <summary>
    ''' A separate query runs at once, while the command is being built, to find the GUID of the
    ''' hunt group whose name equals the search text. The members are then filtered on that GUID.
    ''' </summary>
    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)

        Dim lookupHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim tmpBuilder As New DAOHelper.DAOCommandBuilder(lookupHelper)
        tmpBuilder.AddRawSQLText("SELECT GUID FROM SwitchHuntGroup WHERE ")
        tmpBuilder.AddSQLExpression(Common.Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString, "=", searchText, DbType.String)
        Dim tmpCMD As System.Data.Common.DbCommand = tmpBuilder.BuildDbCommand(True)
        Dim huntGroupGuid As Object = lookupHelper.DB.ExecuteScalar(tmpCMD)
        cmdBldr.AddSQLExpression(Common.Schema.View.SwitchHuntGroupMemberView.Fields.DirectoryHuntGroupGUID.ToString, "=", huntGroupGuid, DbType.Guid)

    End Sub

End Class

'****************************************************************************************
Public Class NumberPlanListingDataSync
    Inherits ConfiguredSetDataSync

    Public Sub New()
        MyBase.New(Settings())

    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.NumberPlanListingDataSync, "NumberPlanListingDataSync")
        helper.ParentGuidFieldName = SwitchSyncCommonFields.ConfiguredSetGUID.ToString
        helper.DeleteFieldName = SwitchSyncCommonFields.ConfiguredSetGUID.ToString
        helper.SourceSchema = New Common.Schema.NumberPlanListingDataSync
        helper.Displays.InsertUpdate = "NumberPlanListingDataSync.InsertUpdate"
        helper.Displays.List = "NumberPlanListingDataSync.List"
        Return helper

    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        Dim doStatusCounts As Boolean = False
        Dim doSetGoodRecordsToInProcess As Boolean = False

        Select Case p_modelState.ActionKey
            Case "NumberPlanListingDataSync.LIST.GetStatusCounts"
                doStatusCounts = True
            Case "NumberPlanListingDataSync.UPDATE.SetGoodRecordsToInProcess"
                doSetGoodRecordsToInProcess = True
        End Select

        If doStatusCounts Then
            DoGetStatusCounts(p_modelState)
        ElseIf doSetGoodRecordsToInProcess Then
            Me.DoSetGoodRecordsToInProcess(p_modelState)
        Else
            MyBase.ManageCustomActionKey(p_modelState)
        End If

    End Sub

    Protected Overrides Function GetCounts(ByVal projectGuid As System.Guid, ByVal tableName As String) As DataTable

        Return MyBase.GetCounts(projectGuid, "NumberPlanListingDataSync")

    End Function

    Protected Overrides Function IsProcessing(ByVal projectGuid As Guid, ByVal tableName As String) As Boolean

        Return MyBase.IsProcessing(projectGuid, "NumberPlanListingDataSync")

    End Function

    Protected Overrides Function SetRecordsToInProcess(ByVal projectGuid As Guid, ByVal tableName As String, ByVal searchCriteriaText As String, ByVal notInSwitch As Boolean) As Integer

        Return MyBase.SetRecordsToInProcess(projectGuid, "NumberPlanListingDataSync", searchCriteriaText, notInSwitch)

    End Function

    Protected Overrides Sub AddAdditionalSearchCriteria(ByVal projectGuid As Guid, ByVal cmdBldr As DAOHelper.DAOCommandBuilder, ByVal searchText As String, ByVal notInSwitch As Boolean)

        ' The search text filters by an exact string match on LineAccessClassIndex.
        cmdBldr.AddSQLExpression(Common.Schema.NumberPlanListing.Fields.LineAccessClassIndex.ToString, "=", searchText, DbType.String)

    End Sub

End Class

#End Region

''' <summary>
''' Feature types of a set button's port (SetSync_SharedProcs.FeatureType). Values 0 to 4 are the
''' switch feature categories GetFeatureCodeGUID looks codes up by; DataEquipped is the port type 5
''' that is resolved to the type of the set's category. The rest have no stored value shown
''' anywhere: the next free values.
''' </summary>
Public Enum FeatureTypes
    ''' <summary>
    ''' The port type value that GetFeatureType refines using the set's category.
    ''' </summary>
    DataEquipped = 5
    Physical = 6
    Virtual = 7
    ''' <summary>
    ''' Lite through ITR2 replace DataEquipped when the set's category matches.
    ''' </summary>
    Lite = 8
    Standard = 9
    ITR1 = 10
    ITR2 = 11
    Main = 12
    DSC = 13
    OffHook = 14
    Slottable = 15
    DN = 16
End Enum
