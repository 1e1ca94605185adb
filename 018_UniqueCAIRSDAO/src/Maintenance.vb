' Serves a long list of maintenance action keys for one data-access class: each request arrives as
' a ModelState, is routed by its action key to a handler, and the handler reads its inputs from
' the state's HashTable, runs parameterised SQL or loader calls, and writes results back under
' keys such as "DataTable", "DataSet", "ReturnValue" and "ErrorMsg". Most handlers depend on
' m_UserPrivs, which the dispatcher path expects to be set already and which the Friend overloads
' assign before delegating. Login runs in a fixed order: a fresh security monitor GUID, a
' heartbeat upsert flagged as a login, then the search-index init check. Site, switch and work
' center loaders fill DataSets that later dropdown builders read back from the same state.
' Reservation handlers pair small command-builder functions with executor functions that run them.
Imports System.Data.Common
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CoreBase.GlobalSearch
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.StateItems
Imports Unique.Meta
Imports Unique.Meta.Record
Imports Unique.Meta.Cache
Imports Unique.Meta.SystemLibrary
Imports Unique.Meta.Report
Imports Unique.Framework

Imports Unique.Utilities

''' <summary>
''' Data-access class for system maintenance requests; the action keys it recognises are handled in
''' ManageCustomActionKey, and every other key is passed on to DAOBase.
''' </summary>
Public Class Maintenance
    Inherits DAOBase

    Private m_LogPath As String
    Private m_MaxDBSize As Integer = 0
    Private m_MaxDays As Integer = 0
    Private m_MinDays As Integer = 0
    ''' <summary>
    ''' Shared across all instances in the process, so once DoSystemInit sets it to True no later
    ''' login on any instance repeats the Version table check until the process restarts.
    ''' </summary>
    Private Shared m_skipSystemInitCheck As Boolean = False
    Private Const ROW_STATE_COLUMN As String = "Row State"

    ''' <summary>
    ''' Hands the base class the helper built by Settings, so the display keys defined there are in
    ''' place before any action runs.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the base helper under the name "Maintenance" with ExcludeAllActions, and points the
    ''' InsertUpdate and List displays at the "SystemSettings" display definitions.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Settings = New DAOBaseHelper("Maintenance", DAOBase.DAOBaseHelper.Options.ExcludeAllActions)
        Settings.Displays.InsertUpdate = "SystemSettings.InsertUpdate"
        Settings.Displays.List = "SystemSettings.List"
    End Function

    ''' <summary>
    ''' Routes one request by exact string match on its action key; a key that matches no case,
    ''' including one differing only in letter case, goes to the base implementation, which decides
    ''' what happens to it.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        Select Case actionKey
            Case "Maintenance.GetServiceManagerRecordByName"
                Do_GetServiceManagerRecordByName(p_modelState)
            Case "Maintenance.UpdateOrAddNewRecordForHeartbeat"
                Do_UpdateOrAddNewRecordForHeartbeat(p_modelState)
            Case "Maintenance.GetOrgsForTCO"
                DoGetOrgsByTCO(p_modelState)
            Case "Maintenance.UnlockRecord"
                DoUnlockRecord(p_modelState)
            Case "Maintenance.TestDatabaseConnection"
                Do_TestDBConnection(p_modelState)
            Case "Maintenance.VersionList"
                Do_Version_List(p_modelState)
            Case "Maintenance.SiteTree"
                DoSiteTree(p_modelState)
            Case "Maintenance.RMgrSiteList"
                Do_SiteRMList(p_modelState)
            Case "Maintenance.UserLogin"
                Do_Login(p_modelState)
            Case "Maintenance.UserLogOut"
                Do_Logout(p_modelState)
            Case "Maintenance.SystemCheckDefaults"
                Do_SystemCheckDefault(p_modelState)
            Case "Maintenance.SystemSettingSelect"
                Do_SystemSettingSelect(p_modelState)
            Case "Maintenance.SendEmail"
                Do_EMail(p_modelState)
            ' This key has no dot after "Maintenance", so callers must send exactly this string
            ' for the official-billing update to run.
            Case "MaintenanceUpdateOfficialStatus"
                UpdateOfficialStatus(p_modelState)
            Case "Maintenance.ServiceExceptionLogInsert"
                ServiceExceptionLog.Do_Insert(p_modelState)
            Case "Maintenance.AddToReserve"
                Do_AddToReserve(p_modelState)
            Case "Maintenance.CheckReserve"
                Do_CheckReserve(p_modelState)
            Case "Maintenance.RemoveFromReserve"
                Do_RemoveFromReserve(p_modelState)
            Case "Maintenance.LIST.SwitchBySite"
                Do_SwitchListBySite(p_modelState)
            Case "Maintenance.LIST.BuildingBySite"
                Do_BldgListBySite(p_modelState)
            Case "Maintenance.LIST.DirectoryBuildingName"
                Do_DirectoryBuildingName(p_modelState)
            Case "Maintenance.GetVisibleSitesForPortal"
                Do_VisibleSitesList(p_modelState)
            Case "Maintenance.GetDropdownSiteByPrivs"
                Do_SiteByPrivs(p_modelState)
            Case "Maintenance.GetVisibleOrgsForPortal"
                Do_VisibleOrgList(p_modelState)
            Case "Maintenance.GetVisibleOrgPeerList"
                Do_VisibleOrgPeerList(p_modelState)
            Case "Maintenance.GetVisibleBuildingsForPortal"
                Do_VisibleBuildingsList(p_modelState)
            Case "Maintenance.LIST.BuildingAndSite"
                Do_BldgListAndSite(p_modelState)
            Case "Maintenance.LIST.BuildingSiteView"
                Do_BuildingSiteView(p_modelState)
            Case "Maintenance.Subscriber.INSERT.BEGIN"
                Do_SubscriberInsertBegin(p_modelState)
            Case "Maintenance.Subscriber.INSERT"
                Do_SubscriberInsert(p_modelState)
            Case "Maintenance.Subscriber.SELECT"
                Do_GetSubscriberGetPassword(p_modelState)
            Case "Maintenance.GetSPUserByEmailAddress"
                Do_GetSPUserByEmailAddress(p_modelState)
            Case "Maintenance.SubscriberRegisterEnabled"
                Do_IsSubscriberRegisterEnabled(p_modelState)
            Case "Maintenance.SubscriberOfficialRegister"
                Do_IsSubscriberOfficialRegister(p_modelState)
            Case "Maintenance.SubscriberUnOfficialRegister"
                Do_IsSubscriberUnOfficialRegister(p_modelState)
            Case "Maintenance.SubscriberUnOfficialText"
                Do_GetSubscriberUnOfficialText(p_modelState)
            Case "Maintenance.SubscriberOfficialText"
                Do_GetSubscriberOfficialText(p_modelState)
            Case "Maintenance.SubscriberAuthorized"
                Do_IsSubscriberAuthorized(p_modelState)
            Case "Maintenance.SaveUserDisplay"
                DoSaveUserDisplay(p_modelState)
            Case "Maintenance.AttachFileTypeList"
                GetAttachFileTypes(p_modelState)
            Case "Maintenance.OrgListAll"
                DoOrganizationListAll(p_modelState)
            Case "Maintenance.OrgListBySelection"
                DoOrganizationListBySelection(p_modelState)
            Case "Maintenance.OrgListByAccount"
                DoOrganizationListByAccount(p_modelState)
            Case "Maintenance.GetAllSystemSettings"
                DoGetAllSystemSettings(p_modelState)
            Case "Maintenance.ConversionExpirationWarningCheck"
                Do_ConversionExpirationWarningCheck(p_modelState)
            Case "Maintenance.GetAutoNumberSetting"
                AutoNumberSchema.GetAutoNumberEnabledSetting(p_modelState)
            Case "Maintenance.GetSystemSettingValue"
                Do_GetSettingValueByName(p_modelState)
            Case "Maintenance.GetSystemSettingByCategory"
                Do_GetSettingByCategory(p_modelState)
            Case "Maintenance.GetDAOVersion"
                Do_GetVersion(p_modelState)
            Case "Maintenance.GetDatabaseVersion"
                Do_GetDatabaseVersion(p_modelState)
            ' The only case here that ignores the model state; the handler works entirely from
            ' m_UserPrivs and the local machine's MAC address text.
            Case "Maintenance.CleanUpOldLockedRecords"
                Do_CleanupOldLockingRecordsByUserAndMacAddress()
            Case "Maintenance.GetBillStatementFolders"
                Do_GetBillStatementFolders(p_modelState)
            Case "Maintenance.LIST.SiteWithStandardSearch"
                DoSiteListAll(p_modelState)
            Case "Maintenance.LoadAdminFormLayout"
                DoLoadAdminFormLayout(p_modelState)
            Case "Maintenance.LoadSharedFormLayout"
                DoLoadSharedFormLayout(p_modelState)
            Case "Maintenance.FailureNotificationCheck"
                DoFailureNotificationCheck(p_modelState)
            Case "Maintenance.UpdateSystemInitDone"
                DoUpdateSystemInitDone(p_modelState)
            Case "Maintenance.ServerSideEventMonitor"
                DoListenForPushEvents(p_modelState)
            Case "Maintenance.CheckForPreventiveMaintenanceJobNotifications"
                CheckForPreventiveMaintenanceJobNotifications(p_modelState)
            Case "Maintenance.LoadMetadata"
                LoadMetadata(p_modelState)
            Case "Maintenance.LoadSchemaMetadata"
                LoadSchemaMetadata(p_modelState)
            Case "Maintenance.LoadAllCaptions"
                LoadAllCaptions(p_modelState)
            Case "Maintenance.LoadReportList"
                LoadReportList(p_modelState)
            Case "Maintenance.GenerateCustomReport"
                GenerateCustomReport(p_modelState)
            Case "Maintenance.CustomReportCreateFileFromGroup"
                CustomReportCreateFileFromGroup(p_modelState)
            Case "Maintenance.RecordLayoutInitialize"
                ListRecordLayouts(p_modelState)
            ' Any key not listed above falls through to DAOBase, so adding a new key here shadows
            ' a base key of the same name.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Supplies the record-layout screen with three results: the layout metadata list for the table
    ''' named in "ParentKey" (filtered through the current core user), the custom UI template list,
    ''' and the first indexed layout for that table from the metadata cache.
    ''' </summary>
    Private Sub ListRecordLayouts(p_modelState As ModelState)
        Const parentKey As String = "ParentKey"
        Dim sPrimaryTable As String = StringManip.ObjectToString(p_modelState.HashTable(parentKey))
        ' Fails fast when "ParentKey" is missing or empty, before any library or cache lookup is
        ' attempted.
        If String.IsNullOrEmpty(sPrimaryTable) Then
            Throw New ApplicationException("Required modelstate key not provided for record layouts.  Key = " & parentKey)
        End If

        'open two dropdown lists for the record selected in the Record List - layout etc..
        Dim laystDTOList As List(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic) = SystemLibrary.LayoutLibrary.LoadLayoutMetadataList(sPrimaryTable, m_UserPrivs.CoreUser)
        ' Layout list goes under "ListOfSomeType"; callers must read exactly that key.
        p_modelState.HashTable("ListOfSomeType") = laystDTOList

        Dim uiTemplate As List(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic) = SystemLibrary.LayoutLibrary.LoadCustomUITemplateDTOList
        p_modelState.HashTable("DTOList") = uiTemplate

        ' The cached layout comes back under "ReturnValue" alongside the two lists, so one request
        ' fills all three keys.
        Dim singleLayout As CairsWebLayout = MetadataCache.Instance.FetchFirstIndexLayoutFromCache(sPrimaryTable, False)
        p_modelState.HashTable("ReturnValue") = singleLayout
    End Sub

    ''' <summary>
    ''' Report generation is delegated entirely to Generator with the current core user; this class
    ''' adds nothing to the state itself.
    ''' </summary>
    Private Sub GenerateCustomReport(p_modelState As ModelState)
        Generator.Run(p_modelState, m_UserPrivs.CoreUser)
    End Sub

    ''' <summary>
    ''' Export-file building from a report group is delegated to ReportFileBuilder under the current
    ''' core user.
    ''' </summary>
    Private Sub CustomReportCreateFileFromGroup(p_modelState As ModelState)
        ReportFileBuilder.BuildExportFile(p_modelState, m_UserPrivs.CoreUser)
    End Sub

    ''' <summary>
    ''' Report list loading is delegated with the full privileges object rather than only the core
    ''' user.
    ''' </summary>
    Private Sub LoadReportList(p_modelState As ModelState)
        GlobalCustomReport.DoLoadReportList(p_modelState, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' Builds a lookup of every custom field caption, keyed "TableName.OriginalFieldName" and
    ''' mapped to the custom name; for example a row with table "Site", field "Site_Code" and custom
    ''' name "Code" becomes key "Site.Site_Code" with value "Code".
    ''' </summary>
    Private Sub LoadAllCaptions(p_modelState As ModelState)
        Using loader As New DAODataCommand.StandardLoadByCriteria(Of Unique.DTO.Table.FieldCustomization.DTOBasic)
            Dim captionList As List(Of Unique.DTO.Table.FieldCustomization.DTOBasic) = loader.LoadAll
            ' Sized to the row count up front; indexer assignment means two rows with the same
            ' table and field leave the later row's caption rather than raising an error.
            Dim dicCustomCaptions As New Dictionary(Of String, String)(captionList.Count)
            For Each caption In captionList
                dicCustomCaptions(caption.TableName & "." & caption.OriginalFieldName) = caption.CustomFieldName
            Next
            p_modelState.HashTable("ReturnValue") = dicCustomCaptions
        End Using
    End Sub

    ''' <summary>
    ''' Loads metadata of one category; the "MetadataCategory" value must convert to a Byte,
    ''' otherwise HasValue is false and the request fails with an ApplicationException before any
    ''' database call.
    ''' </summary>
    Private Sub LoadMetadata(p_modelState As ModelState)
        Dim catType As Byte? = ConvHelper.TryByte(p_modelState.HashTable("MetadataCategory"))
        If Not catType.HasValue Then
            Throw New ApplicationException("Key not found in modelstate: MetadataCategory")
        End If
        ' The category byte goes straight to MetaDB.LoadByCategory and the resulting list is
        ' returned under "DTOList".
        p_modelState.HashTable("DTOList") = Unique.Meta.Util.MetaDB.LoadByCategory(catType.Value)
    End Sub

    ''' <summary>
    ''' Returns the whole schema cache as a JSON string under "JsonData", serialized with Json.NET
    ''' so the caller can rebuild it without sharing types.
    ''' </summary>
    Private Sub LoadSchemaMetadata(p_modelState As ModelState)
        Dim sJSONData As String = Newtonsoft.Json.JsonConvert.SerializeObject(MetadataCache.Instance.SchemaCache)
        p_modelState.HashTable("JsonData") = sJSONData
    End Sub

    ''' <summary>
    ''' Preventive maintenance notification checks are delegated entirely to the framework's
    ''' StandardActions with the same model state.
    ''' </summary>
    Private Sub CheckForPreventiveMaintenanceJobNotifications(p_modelState As ModelState)
        Unique.Framework.PreventiveMaintenanceJob.Data.StandardActions.CheckForNotifications(p_modelState)
    End Sub

    ''' <summary>
    ''' Reports a cached logging failure to the caller; when no failure notification is cached the
    ''' method returns without writing "ErrorMsg", so an absent key means logging is healthy.
    ''' </summary>
    Private Sub DoFailureNotificationCheck(p_modelState As ModelState)
        Dim notification As Common.Helpers.Admin.LogFailureNotification = Common.Helpers.Admin.Logger.GetFailureNotificationFromCache()
        If notification Is Nothing Then Return

        ' The message stacks the exception text, a line for each place the failure itself was
        ' recorded (database and/or server event log), and the running error count from the
        ' notification.
        p_modelState.HashTable("ErrorMsg") = "The user activity logging process is failing.  User activity is not being logged in to history." &
            vbNewLine & vbNewLine &
            "Details:" & vbNewLine &
            notification.Exception.ToString &
            If(notification.IsLoggedToDatabase, "(logged to database)" & vbNewLine, String.Empty) &
            If(notification.IsLoggedToWindowsServerEventLog, "(logged on server in event log)" & vbNewLine, String.Empty) &
            "Error count: " & notification.Count
    End Sub

    ''' <summary>
    ''' The service name is read from the key named after the Service_Action_Name field; the key
    ''' must be present, since calling ToString on a missing entry raises a NullReferenceException.
    ''' </summary>
    Private Sub Do_GetServiceManagerRecordByName(p_modelState As ModelState)
        Dim subName As String = p_modelState.HashTable(Schema.ServiceManagerConfiguration.Fields.Service_Action_Name.ToString).ToString
        p_modelState.HashTable("CustomDTOValue") = Common.Helpers.DAOCore.CESServiceManager.StandardActions.LoadServiceByName(subName)
    End Sub

    ''' <summary>
    ''' Creates or refreshes the security monitor row for the current session GUID: with no row it
    ''' inserts one after removing the same user's older rows, otherwise it only moves the heartbeat
    ''' time (and the login time during login), then saves the table.
    ''' </summary>
    Public Sub Do_UpdateOrAddNewRecordForHeartbeat(ByVal p_modelState As Utilities.ModelState)

        ' One timestamp is taken once so that a newly inserted row gets identical Heartbeat and
        ' Log_In_Time values.
        Dim currentTimeStamp As DateTime = Now
        Dim scmRef As Common.Schema.SecurityMonitor = New Common.Schema.SecurityMonitor
        ' When called without privileges already set, the privileges are taken from the
        ' "Privileges" key, which Do_Login places in the state before calling this method.
        If m_UserPrivs Is Nothing Then
            m_UserPrivs = CType(p_modelState.HashTable("Privileges"), Privileges)
        End If

        Dim userGuid As Guid = m_UserPrivs.UserGUID
        Dim securityMonitorGUID As Guid = m_UserPrivs.SecurityMonitorGUID

        Dim sMonGuidSearch As New Unique.Utilities.Search.Item(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.GUID), "=", securityMonitorGUID, DbType.Guid)
        ' All columns are selected so that the returned table can be reused as the schema for a
        ' new row when no match exists.
        Dim dtSecurityMonitor As DataTable = MyBase.DoSelectWithoutDisplay(scmRef.TableName, sMonGuidSearch, True, Nothing, 0, "*")

        Dim clientComputerName As String = "Unknown"
        Dim clientComputerIp As String = "Unknown"
        Dim ErrorSentBool As Boolean = False
        ' Missing client name or IP does not stop the heartbeat; the value stays "Unknown" and the
        ' absence is logged below.
        If p_modelState.HashTable.ContainsKey("ClientComputerName") Then
            clientComputerName = p_modelState.HashTable("ClientComputerName").ToString
        Else
            ErrorSentBool = True
        End If

        If p_modelState.HashTable.ContainsKey("ClientIpAddress") Then
            clientComputerIp = p_modelState.HashTable("ClientIpAddress").ToString
        Else
            ErrorSentBool = True
        End If

        ' Logging happens once even when both values are missing, and execution continues with the
        ' "Unknown" placeholders.
        If ErrorSentBool = True Then
            Dim exceptionLog As Common.Helpers.DAOCore.Log.ExceptionLogHelper = New Common.Helpers.DAOCore.Log.ExceptionLogHelper
            exceptionLog.LogException(p_modelState, New Exception("Client Computer Name or IP is null"), "Do_UpdateOrAddNewRecordForHeartbeat")
        End If

        ' No row for this session GUID means a first heartbeat for the session, such as right
        ' after Do_Login assigned a new GUID.
        If dtSecurityMonitor Is Nothing OrElse dtSecurityMonitor.Rows.Count <= 0 Then
            ' Only an authorized core user may create a new monitor row; an unauthorized one gets
            ' a login failure here rather than a silent insert.
            If Not m_UserPrivs.CoreUser.IsAuthorized Then
                Throw New Exception("Failed to login.  Your user account is not authorized.")
            End If
            'if none have the same guid then we need to: (a) delete any other entries with the same userGuid, and insert the new datarow
            ' Do Delete of any security monitor record with the same user GUID
            Using deleter As New DAODataCommand.StandardDeleteByRelatedGuid(Of Unique.DTO.Table.SecurityMonitor.DTOBasic)
                deleter.SearchGuidFieldName = "User_Guid"
                deleter.Delete(userGuid)
            End Using

            'if none have the same guid then we need to: (b) add the new Security Monitor userGuid record
            Dim newRow As DataRow = dtSecurityMonitor.NewRow
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.GUID)) = securityMonitorGUID
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.Computer_Name)) = clientComputerName
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.First_Name)) = m_UserPrivs.CoreUser.FirstName
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.Heartbeat)) = currentTimeStamp
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.IP_Address)) = clientComputerIp
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.Last_Name)) = m_UserPrivs.CoreUser.LastName
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.Log_In_Time)) = currentTimeStamp
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.User_Guid)) = userGuid
            ' The System column is written as the fixed text "cairs" for every row this method
            ' creates.
            newRow(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.System)) = "cairs"
            dtSecurityMonitor.Rows.Add(newRow)
        Else
            ' Existing session: only the heartbeat time changes on routine calls.
            dtSecurityMonitor.Rows(0)(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.Heartbeat)) = currentTimeStamp 'update the time stamp to be the current datetime
            ' The login flag is set by Do_Login only for its own call and removed right after, so
            ' later heartbeats leave the original login time untouched.
            If p_modelState.HashTable.Contains("LoggingIn_SecurityMonitorUpdate") Then
                'only if this is login activity then update the first timestamp...
                dtSecurityMonitor.Rows(0)(scmRef.Fn(Common.Schema.SecurityMonitor.Fields.Log_In_Time)) = currentTimeStamp
            End If
        End If

        ' Saves the added or modified row through the base update, with no display object
        ' involved.
        DoUpdateWithoutDisplay(dtSecurityMonitor, Nothing)
    End Sub

    ''' <summary>
    ''' Site list using the standard Site display list definition; the True flag is passed on to
    ''' base DoList unchanged.
    ''' </summary>
    Private Sub DoSiteListAll(p_modelState As ModelState)
        DoList(p_modelState, New Display.Keys.Site.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Entry point for other code: sets the privileges, wraps the record GUID in a new
    ''' "Maintenance.UnlockRecord" state and runs the same unlock path as a dispatched request.
    ''' </summary>
    Public Sub DoUnlockRecord(ByVal recordGUID As Guid, ByVal userPrivs As Privileges)
        Dim modState As New ModelState("Maintenance.UnlockRecord")
        m_UserPrivs = userPrivs
        modState.HashTable("GUID") = recordGUID
        DoUnlockRecord(modState)
    End Sub

    ''' <summary>
    ''' Removes the record-locking row whose GUID equals the given record GUID; the helper and
    ''' command are both disposed by Using blocks even if the delete fails.
    ''' </summary>
    Private Sub DoUnlockRecord(ByVal p_modelState As Utilities.ModelState)
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        ' An empty or unreadable GUID ends the call without touching the locking table.
        If recordGuid = Global.System.Guid.Empty Then
            'A bypass of the custom system settings edit locking process will bypass this unlock process.
            Exit Sub
        End If

        Dim schRecordLocking As New Schema.RecordLocking
        Using dbHelper As New DAOHelper()

            Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
            Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' Only the GUID value travels as a parameter; the table name comes from the schema
            ' object.
            sqlBuilder.AddRawSQLText($"delete from {schRecordLocking.TableName} where ")
            sqlBuilder.AddSQLExpression("GUID", "=", recordGuid, DbType.Guid)

            Using dbCmd As DbCommand = sqlBuilder.BuildDbCommand(True)
                dbHelper.DB.ExecuteNonQuery(dbCmd)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Sends one e-mail built from the "EMailAddress", "EMailLink", "EMailSubject" and "EMailBody"
    ''' keys and reports success as a Boolean under "ReturnValue"; the optional parts default to
    ''' empty strings and every value is trimmed.
    ''' </summary>
    Private Sub Do_EMail(ByVal p_modelState As Utilities.ModelState)
        Dim emailAddress As String = ""
        Dim emailLink As String = ""
        Dim emailSubject As String = ""
        Dim emailBody As String = ""
        Dim returnBool As Boolean

        ' With no address the result is False and no send is attempted; Add is used, so
        ' "ReturnValue" must not already be in the table.
        If p_modelState.HashTable("EMailAddress") Is Nothing Then
            returnBool = False
            p_modelState.HashTable.Add("ReturnValue", returnBool)
            Return
        Else
            emailAddress = CStr(p_modelState.HashTable("EMailAddress")).Trim
            If Not p_modelState.HashTable("EMailLink") Is Nothing Then emailLink = CStr(p_modelState.HashTable("EMailLink")).Trim
            If Not p_modelState.HashTable("EMailSubject") Is Nothing Then emailSubject = CStr(p_modelState.HashTable("EMailSubject")).Trim
            If Not p_modelState.HashTable("EMailBody") Is Nothing Then emailBody = CStr(p_modelState.HashTable("EMailBody")).Trim
        End If
        ' Sending needs a non-empty address and subject; for example subject "Reset" with empty
        ' body and link still sends, while an empty subject returns False whatever the body holds.
        If emailAddress.Length > 0 AndAlso emailSubject.Length > 0 AndAlso (emailSubject.Length > 0 Or emailBody.Length > 0) Then returnBool = DoSendEmail(emailAddress, emailLink, emailSubject, emailBody) Else returnBool = False
        p_modelState.HashTable.Add("ReturnValue", returnBool)
    End Sub

    ''' <summary>
    ''' Composes the message text and sends it; the body comes first, followed by a "Please go to"
    ''' line and the link, so body "Hi" with link L yields "Hi", newline, "Please go to ", newline,
    ''' L.
    ''' </summary>
    Private Function DoSendEmail(ByVal emailAddress As String, ByVal emailLink As String, ByVal emailSubject As String, ByVal emailBody As String) As Boolean
        'do the sending of the email

        Dim emailSender As EmailSend = New EmailSend
        Dim messageBody As String = String.Empty
        emailSender.TO_ADDRESS_STRING = emailAddress
        emailSender.EMAIL_SUBJECT = emailSubject
        ' An empty body leaves messageBody empty, so a link-only mail starts directly with "Please
        ' go to".
        If emailBody.Length > 0 Then messageBody = emailBody & vbNewLine
        If emailLink.Length > 0 Then messageBody = messageBody & "Please go to " & vbNewLine & emailLink
        emailSender.EMAIL_BODY = messageBody

        ' The result is whatever EmailSend.SendEmail reports; this method adds no retry or error
        ' handling.
        Return emailSender.SendEmail
    End Function

    ''' <summary>
    ''' Lists organisations joined to their consolidated billing accounts, returning org GUID,
    ''' parent GUID, level, name, account GUID (as BillingAccountGUID) and account number, ordered
    ''' by organisation level, in a table named "OrgsByTCO".
    ''' </summary>
    Private Sub DoGetOrgsByTCO(p_modelState As ModelState)
        Dim dbHelper As New DAOHelper()
        Dim dataAdapter As DbDataAdapter

        Dim schOrg As New OrgData
        Dim schAccount As New View.AccountConsolidatedList
        Dim schTCOAccounts As New TCODirectAccountAssoc

        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable
        ' An unreadable "TCOGUID" is turned into a GUID by GuidHelper before being used as the
        ' filter value.
        Dim tcoGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("TCOGUID"))
        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        sqlBuilder.AddRawSQLText("SELECT ")

        sqlBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.GUID, True) & ", ")
        sqlBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.ParentGUID, True) & ", ")
        sqlBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Level, True) & ", ")
        sqlBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Name, True) & ", ")
        sqlBuilder.AddRawSQLText(schAccount.Fn(View.BaseAccountConsolidation.Fields.GUID, True) & " AS BillingAccountGUID , ")
        sqlBuilder.AddRawSQLText(schAccount.Fn(View.BaseAccountConsolidation.Fields.Account_Number, True))

        sqlBuilder.AddRawSQLText(" FROM ")
        ' Inner join, so organisations with no consolidated account row are left out entirely.
        sqlBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schOrg.TableName, schOrg.Fn(OrgData.Fields.GUID), schAccount.ViewName, schAccount.Fn(View.BaseAccountConsolidation.Fields.OrgGUID), True))

        ' The TCO filter is used only when SupervisingManagerGUID is present and equal to
        ' Guid.Empty; in every other case the user's organisation and account limits decide which
        ' rows are returned.
        If Not m_UserPrivs.SupervisingManagerGUID Is Nothing AndAlso m_UserPrivs.SupervisingManagerGUID = Global.System.Guid.Empty Then
            sqlBuilder.AddRawSQLText(" WHERE ")
            sqlBuilder.AddSQLExpression(schAccount.Fn(View.BaseAccountConsolidation.Fields.TCOGuid, True), "=", tcoGuid, DbType.Guid)
        Else
            ' Org and account limits are gathered as separate groups of the user's allowed values;
            ' a user limited by neither produces no groups and therefore no WHERE clause.
            Dim orgGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
            If m_UserPrivs.IsLimitedByOrg Then
                orgGroup.AddGroupToSearch(m_UserPrivs.LimitByOrgAddSearch(schOrg.TableName, schOrg.Fn(OrgData.Fields.GUID)))
            End If
            If m_UserPrivs.IsLimitedByAccount Then
                orgGroup.AddGroupToSearch(m_UserPrivs.LimitByAccountAddSearch(schAccount.ViewName, schAccount.Fn(View.BaseAccountConsolidation.Fields.GUID)))
            End If
            'Add the resulting org search to the full sql for the query.  Use a "StartNew" flag to track whether the WHERE clause was added already....
            Dim bStartNew As Boolean = True
            Dim bHasOneToken As Boolean = False
            Dim bAddAND As Boolean = False
            If orgGroup.Groups.Count > 0 Then
                For Each grpControl As Utilities.Search.Group In orgGroup.Groups
                    If bAddAND Then sqlBuilder.AddRawSQLText(" AND ")
                    If Not bStartNew Then sqlBuilder.AddRawSQLText(" (")
                    For Each searchItem As Utilities.Search.Item In grpControl.Items
                        If bStartNew Then
                            sqlBuilder.AddRawSQLText(" WHERE (")
                            bStartNew = False
                        End If
                        If bHasOneToken Then sqlBuilder.AddRawSQLText(" OR ")
                        sqlBuilder.AddSQLExpression(searchItem)
                        bHasOneToken = True
                    Next
                    sqlBuilder.AddRawSQLText(") ")
                    bAddAND = True
                Next
            End If
        End If
        sqlBuilder.AddRawSQLText(" Order by ")
        sqlBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Level, True))

        ' DbDataAdapter.Fill opens the unopened connection itself and closes it again afterwards,
        ' so no explicit Open or Close is needed here.
        dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        dt.TableName = "OrgsByTCO"
        p_modelState.HashTable("DataTable") = dt
    End Sub

    ''' <summary>
    ''' Lists organisations from the search view ordered by level, name and then GUID, the GUID
    ''' making the order stable when level and name match.
    ''' </summary>
    Private Sub DoOrganizationListAll(p_modelState As ModelState)
        Dim schOrgSearchView As New View.OrganizationSearch
        Dim orgFilter As String = schOrgSearchView.Fn(View.OrganizationSearch.Fields.ParentGUID)
        Dim additionalSQL As String = " ORDER BY " & schOrgSearchView.Fn(View.OrganizationSearch.Fields.Level_Number) & "," & schOrgSearchView.Fn(View.OrganizationSearch.Fields.Organization_Name) & "," & schOrgSearchView.Fn(View.OrganizationSearch.Fields.GUID)
        ' When the state carries "GUID", the ParentGUID field name is handed to base DoList as its
        ' filter; how that filter is applied is decided by DoList.
        If p_modelState.HashTable.Contains("GUID") Then
            MyBase.DoList(p_modelState, "Organization.Search", orgFilter, additionalSQL)
        Else
            MyBase.DoList(p_modelState, "Organization.Search", Nothing, additionalSQL)
        End If
    End Sub
    ''' <summary>
    ''' Lets another DAO supply privileges before running the same list logic.
    ''' </summary>
    Friend Sub DoOrganizationListAll(ByVal p_modelState As ModelState, ByVal p_userPrivs As Common.Privileges)
        m_UserPrivs = p_userPrivs
        DoOrganizationListAll(p_modelState)
    End Sub

    ''' <summary>
    ''' Same shape as DoOrganizationListAll but against the organisation table with the
    ''' "Organization.List" display; reached through the Friend overload below.
    ''' </summary>
    Private Sub DoOrganizationListComplete(p_modelState As ModelState)
        Dim schOrg As New OrgData
        Dim orgFilter As String = schOrg.Fn(OrgData.Fields.ParentGUID)
        Dim additionalSQL As String = " ORDER BY " & schOrg.Fn(OrgData.Fields.Organization_Level) & "," & schOrg.Fn(OrgData.Fields.Organization_Name) & "," & schOrg.Fn(OrgData.Fields.GUID)
        If p_modelState.HashTable.Contains("GUID") Then
            MyBase.DoList(p_modelState, "Organization.List", orgFilter, additionalSQL)
        Else
            MyBase.DoList(p_modelState, "Organization.List", Nothing, additionalSQL)
        End If
    End Sub
    Friend Sub DoOrganizationListComplete(ByVal p_modelState As ModelState, ByVal p_userPrivs As Common.Privileges)
        m_UserPrivs = p_userPrivs
        DoOrganizationListComplete(p_modelState)
    End Sub

    ''' <summary>
    ''' Loads the organisations the organisation manager should show next to the active one: for a
    ''' Peer load the active org's siblings, otherwise the orgs whose parent is the active org,
    ''' always restricted to active rows and ordered by level, name and GUID.
    ''' </summary>
    Private Sub DoOrganizationListBySelection(p_modelState As ModelState)
        Dim schOrgSearch As New View.OrganizationSearch
        Dim primaryOrgGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("OrganizationManager_ActiveOrgGuid"))
        ' The load option is cast straight from the state, so "OrganizationManager_LoadOption"
        ' must hold a LoadType value.
        Dim levelLoadType As StateItems.OrganizationManager.LoadType = CType(p_modelState.HashTable("OrganizationManager_LoadOption"), StateItems.OrganizationManager.LoadType)

        Dim dbHelper As New DAOHelper()
        Dim sqlParentGuid As Guid
        If levelLoadType = StateItems.OrganizationManager.LoadType.Peer Then
            ' For a Peer load the active org's own parent is looked up, so listing children of
            ' that parent yields the active org's siblings.
            sqlParentGuid = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(dbHelper, "OrgData", OrgData.Fields.ParentGUID.ToString, primaryOrgGuid, "GUID", False))
        Else
            sqlParentGuid = primaryOrgGuid
        End If


        Dim levelOrderFld As String = schOrgSearch.Fn(View.OrganizationSearch.Fields.Level_Number)
        Dim nameFld As String = schOrgSearch.Fn(View.OrganizationSearch.Fields.Organization_Name)
        Dim guidFld As String = schOrgSearch.Fn(View.OrganizationSearch.Fields.GUID)
        Dim parentFld As String = schOrgSearch.Fn(View.OrganizationSearch.Fields.ParentGUID)
        Dim statusFld As String = schOrgSearch.Fn(View.OrganizationSearch.Fields.Inactive)

        ' Loads the selected org's ancestor chain, which also goes to the caller under
        ' "SecondaryDataset", and is searched below for the active org's level.
        Dim dtOrgs As DataTable = DoOrganizationListBySelection_FillSelection(p_modelState, schOrgSearch, dbHelper)

        ' An org counts as active when its Inactive flag is NULL or False, so both conditions are
        ' ORed together.
        Dim activeActiveGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)
        activeActiveGroup.AddItemToSearch(New Utilities.Search.Item(statusFld, " IS ", DBNull.Value, DbType.Boolean))
        activeActiveGroup.AddItemToSearch(New Utilities.Search.Item(statusFld, "=", False, DbType.Boolean))

        'If the GrandParent is blank, then, no children can be accessed
        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        Dim gnpCriteria As Utilities.Search.Item
        ' No parent means the list is the top of the tree: orgs whose ParentGUID IS NULL.
        If sqlParentGuid = Global.System.Guid.Empty Then
            gnpCriteria = New Utilities.Search.Item(parentFld, " IS ", DBNull.Value, DbType.Guid)
            searchGroup.AddItemToSearch(gnpCriteria)
        Else
            gnpCriteria = New Utilities.Search.Item(parentFld, "=", sqlParentGuid, DbType.Guid)
            searchGroup.AddItemToSearch(gnpCriteria)

            Dim gpIDcolumn As Integer = dtOrgs.Columns(schOrgSearch.Fn(View.OrganizationSearch.Fields.GUID)).Ordinal
            Dim levelColumn As Integer = dtOrgs.Columns(levelOrderFld).Ordinal
            Dim levelNumberColumn As Integer = dtOrgs.Columns(schOrgSearch.Fn(View.OrganizationSearch.Fields.Level_Number)).Ordinal
            Dim activeParent As DataRow
            activeParent = Nothing
            ' Finds the row for the active org among the loaded chain; the comparison uses each
            ' row's own GUID column.
            For Each dr As DataRow In dtOrgs.Rows
                Dim parentGuid As Guid = CType(dr.Item(gpIDcolumn), Guid)
                If parentGuid = primaryOrgGuid Then
                    activeParent = dr
                    Exit For
                End If
            Next
            ' When the active org is not in the chain, no level condition is added and only the
            ' parent and status conditions apply.
            If Not activeParent Is Nothing Then
                Dim newNewNumber As Byte = CType(activeParent.Item(levelColumn), Byte)
                ' Child loads look one level deeper; for example an active org at level 2 makes
                ' the search ask for level 3, while a Peer load keeps level 2.
                If levelLoadType = StateItems.OrganizationManager.LoadType.Child Then
                    newNewNumber = CByte(newNewNumber + 1)
                End If
                searchGroup.AddItemToSearch(New Utilities.Search.Item(levelOrderFld, "=", newNewNumber, DbType.Byte))
            End If

        End If
        ' The status group is ANDed with the parent and level conditions.
        searchGroup.AddGroupToSearch(activeActiveGroup)

        Dim additionalSql As String = " ORDER BY " & levelOrderFld & "," & nameFld & "," & guidFld
        MyBase.DoList(p_modelState, searchGroup, "Organization.Search", additionalSql, Nothing)

        'Load the text for each level....
        If p_modelState.HashTable.Contains("OrganizationManager_LevelNames") = False Then
            Dim helperDao As DAOHelper = New DAOHelper()
            DoListBySelection_GetLevels(p_modelState, helperDao)
        End If
    End Sub

    ''' <summary>
    ''' Lists organisations with their accounts through the account-aware display, always excluding
    ''' the root organisation rows.
    ''' </summary>
    Private Sub DoOrganizationListByAccount(p_modelState As ModelState)
        Dim displayObject As New Display.Keys.Organization.DisplayListByAccount
        Dim searchSchema As View.OrganizationPathWithAccounts = displayObject.SchemaRef
        Dim defaultSearchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        defaultSearchGroup.Items.Add(New Utilities.Search.Item(searchSchema.Fn(View.OrganizationPathWithAccounts.Fields.IsRootOrg), "=", False, DbType.Boolean)) 'add the bit false to remove the top level org "clients" from the answers
        ' Any search group the caller already set is combined with the root exclusion under AND
        ' and written back to the same key, so the caller's state is changed by this call.
        Dim origSearchGroup As Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        If Not origSearchGroup Is Nothing Then
            Dim combinedSG As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            combinedSG.Groups.Add(origSearchGroup)
            combinedSG.Groups.Add(defaultSearchGroup)
            p_modelState.HashTable("SearchController_SearchGroup") = combinedSG
        Else
            p_modelState.HashTable("SearchController_SearchGroup") = defaultSearchGroup
        End If

        DoList(p_modelState, displayObject, True)
    End Sub

    ''' <summary>
    ''' Loads the org named by "OrganizationManager_SelectedOrgGuid" and then each ancestor in turn
    ''' into one table; for selected org C with parent B whose parent A has none, the rows end up
    ''' ordered C, B, A.
    ''' </summary>
    Private Function DoOrganizationListBySelection_FillSelection(p_modelState As ModelState, schOrg As View.OrganizationSearch, helperDao As DAOHelper) As DataTable
        Dim primaryOrgGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("OrganizationManager_SelectedOrgGuid"))
        Dim levelOrderFld As String = schOrg.Fn(View.OrganizationSearch.Fields.Level_Number)
        Dim nameFld As String = schOrg.Fn(View.OrganizationSearch.Fields.Organization_Name)
        Dim guidFld As String = schOrg.Fn(View.OrganizationSearch.Fields.GUID)

        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        searchGroup.AddItemToSearch(New Utilities.Search.Item(guidFld, "=", primaryOrgGuid, DbType.Guid))

        Dim helperDaoHelperCommandBuilder As New DAOHelper.DAOCommandBuilder(helperDao)
        helperDaoHelperCommandBuilder.AddRawSQLText("SELECT * FROM ")
        helperDaoHelperCommandBuilder.AddRawSQLText(schOrg.ViewName)
        helperDaoHelperCommandBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
        ' The command is built once and reused for every ancestor, only its first parameter value
        ' being replaced each time.
        Dim dbCmd As DbCommand = helperDaoHelperCommandBuilder.BuildDbCommand(True)
        Dim originalTable As DataTable = helperDao.FillDataTable(dbCmd, schOrg.ViewName, True, False)
        Dim parentGuidColumn As Integer = originalTable.Columns(schOrg.Fn(View.OrganizationSearch.Fields.ParentGUID)).Ordinal
        Dim nextDataTable As DataTable = originalTable
        ' The walk stops at the first org without a parent, at an empty result, or when an
        ' ancestor row cannot be found.
        While primaryOrgGuid <> Global.System.Guid.Empty
            If nextDataTable.Rows.Count = 0 Then Exit While
            primaryOrgGuid = GuidHelper.ObjectToGuid(nextDataTable.Rows(0)(parentGuidColumn))
            If primaryOrgGuid = Global.System.Guid.Empty Then Exit While
            ' Parameter 0 is the GUID value added by the single search item above, which is why
            ' changing it retargets the same SELECT.
            dbCmd.Parameters(0).Value = primaryOrgGuid
            Dim tmpDataTable As DataTable = helperDao.FillDataTable(dbCmd, schOrg.ViewName, False, False)
            If Not tmpDataTable Is Nothing AndAlso tmpDataTable.Rows.Count > 0 Then
                ' ImportRow copies the ancestor row into the original table, keeping its column
                ' values.
                originalTable.ImportRow(tmpDataTable.Rows(0))
                nextDataTable = tmpDataTable
            Else
                primaryOrgGuid = Global.System.Guid.Empty
            End If
        End While

        ' The chain table is handed back inside a new DataSet under "SecondaryDataset" as well as
        ' being returned.
        Dim sqlDs As DataSet = New DataSet
        sqlDs.Tables.Add(originalTable)
        p_modelState.HashTable("SecondaryDataset") = sqlDs

        Return originalTable
    End Function
    ''' <summary>
    ''' Lets another DAO supply privileges before running the selection list.
    ''' </summary>
    Friend Sub DoOrganizationListBySelection(ByVal p_modelState As ModelState, ByVal p_userPrivs As Common.Privileges)
        m_UserPrivs = p_userPrivs
        DoOrganizationListBySelection(p_modelState)
    End Sub

    ''' <summary>
    ''' Loads every organisation level ordered by LevelNumber into "OrganizationManager_LevelNames"
    ''' and records the largest level number as "HighestOrgLevel"; with levels 1, 2 and 3 the value
    ''' is 3.
    ''' </summary>
    Private Sub DoListBySelection_GetLevels(ByVal p_modelState As ModelState, ByVal dbHelper As DAOHelper)
        Dim dbCmd As DbCommand
        Dim schOrgLevel As New Schema.OrgLevel
        Dim lvlLevel As String = schOrgLevel.Fn(Schema.OrgLevel.Fields.LevelNumber)
        Dim levelSqlCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        levelSqlCommandBuilder.AddRawSQLText("SELECT * ")
        levelSqlCommandBuilder.AddRawSQLText(" FROM ")
        levelSqlCommandBuilder.AddRawSQLText(schOrgLevel.TableName)
        levelSqlCommandBuilder.AddRawSQLText(" ORDER BY ")
        levelSqlCommandBuilder.AddRawSQLText(lvlLevel)
        dbCmd = levelSqlCommandBuilder.BuildDbCommand(True)
        Dim dtLevel As DataTable = dbHelper.FillDataTable(dbCmd, schOrgLevel.TableName, True, False)
        p_modelState.HashTable("OrganizationManager_LevelNames") = dtLevel
        ' An empty level table stores DBNull rather than a number, so readers of "HighestOrgLevel"
        ' must handle both.
        If dtLevel.Rows.Count = 0 Then
            p_modelState.HashTable("HighestOrgLevel") = DBNull.Value
        Else
            p_modelState.HashTable("HighestOrgLevel") = CType(dtLevel.Rows(dtLevel.Rows.Count - 1)(lvlLevel), Byte)
        End If
    End Sub

    ''' <summary>
    ''' Saves the current user's display customisation rows: stamps each row with the user GUID,
    ''' deletes the stored rows that share the first row's display key for this user, saves the
    ''' incoming rows and refreshes the metadata cache.
    ''' </summary>
    Private Sub DoSaveUserDisplay(ByVal p_modelState As Utilities.ModelState)
        Dim dt As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        ' An empty table ends the call before any database or cache work.
        If dt.Rows.Count = 0 Then Exit Sub 'No action necessary

        Dim nameCol As String = BaseDisplayCustomization.Fields.DisplayKey.ToString
        Dim userGuidCol As String = UserDisplayCustomization.AdditionalFields.UserGUID.ToString
        Dim nameColIndex As Integer = dt.Columns(nameCol).Ordinal
        Dim userCol As Integer = dt.Columns(UserDisplayCustomization.AdditionalFields.UserGUID.ToString).Ordinal

        ' Every row is forced to the current user, whatever user value it arrived with.
        For Each dr As DataRow In dt.Rows
            dr.Item(userCol) = m_UserPrivs.UserGUID
        Next

        ' Only the first row's DisplayKey is used to find existing rows, so all incoming rows are
        ' treated as belonging to that one display.
        Dim nameColVal As String = dt.Rows(0).Item(nameColIndex).ToString()

        'Now, do an UPDATE--but this is tricky, because we will want to prevent duplicate records.
        'Therefore, we need to do a preliminary query, delete those records, and THEN do the update.

        Dim helperDao As New DAOHelper()

        Dim helperSqlBuilder As New DAOHelper.DAOCommandBuilder(helperDao)
        ' The SELECT is built from the incoming table's own columns, so the stored rows come back
        ' in the same shape.
        helperSqlBuilder.AddRawSQLText(CreateSelectFromClauseFromDataTable(dt))
        helperSqlBuilder.AddRawSQLText(" WHERE ")

        helperSqlBuilder.AddSQLExpression(nameCol, "=", nameColVal, DbType.String)
        helperSqlBuilder.AddRawSQLText(" AND ")
        helperSqlBuilder.AddSQLExpression(userGuidCol, "=", m_UserPrivs.UserGUID, DbType.Guid)
        Dim helperCommand As DbCommand = helperSqlBuilder.BuildDbCommand(True)
        Dim dtByFilters As DataTable = helperDao.FillDataTable(helperCommand, dt.TableName, True, False)

        ' Existing rows are deleted and pushed to the database before the new rows are saved, so
        ' the same display key and user do not end up stored twice.
        If dtByFilters.Rows.Count > 0 Then
            For Each dr As DataRow In dtByFilters.Rows
                dr.Delete()
            Next
            helperDao.UpdateDataTable(dtByFilters, helperCommand)
        End If

        helperDao.UpdateDataTable(dt, helperCommand)

        ' Update the cache to make sure
        ' that when the "getUserDisplay" is called, it will grab the current info.
        Dim dtoList As List(Of Unique.DTO.Table.UserDisplayCustomization.DTOBasic)
        ' The saved rows are converted to DTOs and pushed into the metadata cache one by one, so
        ' the next read of user displays sees the new values without reloading.
        dtoList = Unique.CoreBase.DTO.Transfer.From.DataTable(Of Unique.DTO.Table.UserDisplayCustomization.DTOBasic)(dt)

        For Each userDisplay In dtoList
            MetadataCache.Instance.UpdateUserDisplayCustomizationCache(userDisplay)
        Next
    End Sub

    Private Sub Do_VisibleOrgPeerList(ByVal p_modelState As Utilities.ModelState)

    End Sub

    ''' <summary>
    ''' Returns organisations as ValueKEY/DataVALUE pairs plus level, ordered by name, filtered
    ''' either by an explicit parent or by the portal direction and the user's org level.
    ''' </summary>
    Private Sub Do_VisibleOrgList(ByVal p_modelState As Utilities.ModelState)
        Dim schOrg As OrgData
        schOrg = New OrgData
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim clientPortalOrgDirection As Common.SysSettings.SubscriberPortal.OrgDataDirection
        Dim userOrgLevel As Integer
        Dim dt As New DataTable
        Dim strWhere As String
        Dim strCondition As String
        strCondition = String.Empty
        Dim parentGUID As Guid = Global.System.Guid.Empty
        Dim showRootOrganizations As Boolean = False

        ' "Parent_GUID", when present, must hold a Guid and takes precedence; the direction and
        ' level keys are read only when it is absent.
        If p_modelState.HashTable.Contains("Parent_GUID") Then
            parentGUID = CType(p_modelState.HashTable("Parent_GUID"), Guid)
        Else
            clientPortalOrgDirection = CType(p_modelState.HashTable(schOrg.Fn(OrgData.Fields.OrgData_Direction)), Common.SysSettings.SubscriberPortal.OrgDataDirection)
            userOrgLevel = CType(p_modelState.HashTable(schOrg.Fn(OrgData.Fields.Level)), Integer)
        End If

        If parentGUID <> Global.System.Guid.Empty Then
            strWhere = " WHERE " & schOrg.Fn(OrgData.Fields.ParentGUID) & " ='" & parentGUID.ToString & "'"
        ElseIf userOrgLevel = 0 OrElse clientPortalOrgDirection = Common.SysSettings.SubscriberPortal.OrgDataDirection.None Then
            strWhere = String.Empty
        Else
            ' Each direction picks the comparison against the user's level; for example Up with
            ' level 3 gives "WHERE Organization_Level <= 3", and UpAndDown with level 3 gives ">=
            ' 3".
            Select Case clientPortalOrgDirection
                Case Common.SysSettings.SubscriberPortal.OrgDataDirection.UpAndDown
                    strCondition = " >= "
                Case Common.SysSettings.SubscriberPortal.OrgDataDirection.Up
                    strCondition = " <= "
                Case Common.SysSettings.SubscriberPortal.OrgDataDirection.Down
                    strCondition = " = "
                ' Root ignores the user's level and shows only level-1 orgs that have no parent,
                ' the top of each tree.
                Case Common.SysSettings.SubscriberPortal.OrgDataDirection.Root
                    userOrgLevel = 1
                    strCondition = " = "
                    showRootOrganizations = True
            End Select
            strWhere = " WHERE " & schOrg.Fn(OrgData.Fields.Organization_Level) & strCondition & userOrgLevel.ToString
            If showRootOrganizations Then
                'Only display the Organizations without any parent: ie: the top of each tree.
                strWhere = strWhere & " AND " & schOrg.Fn(OrgData.Fields.ParentGUID) & " IS NULL"
            End If
        End If

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT ")

        builder.AddRawSQLText(schOrg.Fn(OrgData.Fields.GUID) & " AS ValueKEY, ")
        builder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Name) & " AS DataVALUE, ")
        builder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Level))

        builder.AddRawSQLText(" FROM " & schOrg.TableName)
        builder.AddRawSQLText(strWhere)
        builder.AddRawSQLText(" ORDER BY " & schOrg.Fn(OrgData.Fields.Organization_Name))

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)

        ' Add is used, so the state must not already hold a "DataTable" entry.
        p_modelState.HashTable.Add("DataTable", dt)

    End Sub

    ''' <summary>
    ''' Returns every column of the sites not hidden from the portal, ordered by site name; in SQL a
    ''' NULL hide flag does not equal False, so such sites are left out too.
    ''' </summary>
    Private Sub Do_VisibleSitesList(ByVal p_modelState As Utilities.ModelState)

        Dim schSite As Schema.Site
        schSite = New Schema.Site
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT * ")
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(schSite.TableName)
        builder.AddRawSQLText(" WHERE ")
        Dim siteInActiveFieldName As String = schSite.Fn(Schema.Site.Fields.Hide_Site_In_Portal)
        builder.AddSQLExpression(siteInActiveFieldName, "=", False, DbType.Boolean)
        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site))

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)
    End Sub

    ''' <summary>
    ''' Returns visible sites as ValueKEY/DataVALUE dropdown pairs ordered by name, applying the
    ''' user's site limits only when the user has no non-empty TCO GUID.
    ''' </summary>
    Private Sub Do_SiteByPrivs(ByVal p_modelState As Utilities.ModelState)

        Dim schSite As Schema.Site
        schSite = New Schema.Site
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        ' A TCO GUID that is present and not empty turns off the site limit below.
        Dim appliedSiteFilter As Boolean = m_UserPrivs.TCOGUID.HasValue AndAlso (m_UserPrivs.TCOGUID.Value <> Global.System.Guid.Empty)

        Dim isInActiveFieldName As String = schSite.Fn(Schema.Site.Fields.Hide_Site_In_Portal)
        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.GUID))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("ValueKEY")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("DataVALUE")
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(schSite.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(isInActiveFieldName, "=", False, DbType.Boolean)

        ' For example a site-limited user without a TCO GUID gets the extra site conditions, while
        ' the same user with a TCO GUID sees every visible site.
        If Not appliedSiteFilter AndAlso m_UserPrivs.IsLimitedBySite Then
            Dim searchGroup As Utilities.Search.Group = m_UserPrivs.LimitBySiteAddSearch(schSite.TableName, schSite.Fn(Schema.Site.Fields.GUID), False)
            ' The And keyword attaches the limit conditions after the existing WHERE on the hide
            ' flag.
            builder.AddWhereClauseFromSearchGroup(searchGroup, Utilities.Search.Keyword.And)
        End If

        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site))

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)
    End Sub

    ''' <summary>
    ''' Returns every building column plus its building type name, excluding buildings whose type is
    ''' hidden in the portal, ordered by building name.
    ''' </summary>
    Private Sub Do_VisibleBuildingsList(ByVal p_modelState As Utilities.ModelState)

        Dim schBuilding As Schema.Building
        Dim schBuildingType As Schema.BuildingType
        schBuilding = New Schema.Building
        schBuildingType = New Schema.BuildingType
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT " & schBuilding.TableName & ".*, " & schBuildingType.Fn(Schema.BuildingType.Fields.Building_Type, True))
        ' A plain JOIN, so a building whose type GUID has no matching type row is not returned.
        builder.AddRawSQLText(" FROM " & schBuilding.TableName & " JOIN ")
        builder.AddRawSQLText(schBuildingType.TableName & " ON " & schBuilding.SQLJoin(Schema.Building.Fields.BuildingTypeGUID, "=", schBuildingType.Fn(Schema.BuildingType.Fields.GUID, True)))
        builder.AddRawSQLText(" WHERE ")
        Dim typeInActiveFieldName As String = schBuildingType.Fn(Schema.BuildingType.Fields.Hidden_In_Portal)
        builder.AddSQLExpression(typeInActiveFieldName, "=", False, DbType.Boolean)
        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(schBuilding.Fn(Schema.Building.Fields.Building_Name))

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)

    End Sub

    ''' <summary>
    ''' Returns the buildings of one site as ValueKEY/DataVALUE pairs ordered by name; "Site_GUID"
    ''' must hold text that parses as a GUID, otherwise the Guid constructor throws before any
    ''' query.
    ''' </summary>
    Private Sub Do_BldgListBySite(ByVal p_modelState As Utilities.ModelState)
        Dim siteGUID As Guid
        siteGUID = New Guid(p_modelState.HashTable("Site_GUID").ToString)

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim schBuildingSiteView As New View.BuildingSiteView
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(schBuildingSiteView.Fn(View.BuildingSiteView.Fields.GUID))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("ValueKEY")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schBuildingSiteView.Fn(View.BuildingSiteView.Fields.Building_Name))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("DataVALUE")
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(schBuildingSiteView.ViewName)
        builder.AddRawSQLText(" WHERE ")
        Dim sqlSiteGUID As String = schBuildingSiteView.Fn(View.BuildingSiteView.Fields.SiteGUID)
        builder.AddSQLExpression(sqlSiteGUID, "=", siteGUID, DbType.Guid)
        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(schBuildingSiteView.Fn(View.BuildingSiteView.Fields.Building_Name))

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)

    End Sub

    ''' <summary>
    ''' Looks up a single building's name by GUID and returns it under "Name"; "Building_GUID" must
    ''' parse as a GUID.
    ''' </summary>
    Private Sub Do_DirectoryBuildingName(ByVal p_modelState As Utilities.ModelState)
        Dim buildingGUID As Guid
        buildingGUID = New Guid(p_modelState.HashTable("Building_GUID").ToString)

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim schBuilding As Schema.Building
        schBuilding = New Schema.Building
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(schBuilding.Fn(Schema.Building.Fields.Building_Name))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(schBuilding.TableName)
        builder.AddRawSQLText(" WHERE ")
        Dim sel As DbCommand
        Dim buildingGuidFieldName As String = schBuilding.Fn(Schema.Building.Fields.GUID)
        builder.AddSQLExpression(buildingGuidFieldName, "=", buildingGUID, DbType.Guid)
        sel = builder.BuildDbCommand(True)
        Dim DirName As String
        ' ExecuteScalar returns the first column of the first row, the building name when the
        ' building exists.
        DirName = StringManip.ObjectToString(dbHelper.DB.ExecuteScalar(sel))
        p_modelState.HashTable.Add("Name", DirName)

    End Sub

    ''' <summary>
    ''' Returns all sites and all buildings as two tables in one DataSet, each named after its
    ''' schema table.
    ''' </summary>
    Private Sub Do_BldgListAndSite(ByVal p_modelState As Utilities.ModelState)
        Dim schSite As New Schema.Site
        Dim schBuilding As New Schema.Building
        Dim ds As New DataSet
        ' The DataSet is placed in the state before its tables are filled; the state holds the
        ' same object, so the tables added next are visible to the caller.
        p_modelState.HashTable.Add("DataSet", ds)
        ds.Tables.Add(AddTableToModelState(schSite.TableName))
        ds.Tables.Add(AddTableToModelState(schBuilding.TableName))
    End Sub

    ''' <summary>
    ''' Returns the whole building/site view ordered by building name in a DataSet whose table is
    ''' named after the view.
    ''' </summary>
    Private Sub Do_BuildingSiteView(ByVal p_modelState As Utilities.ModelState)

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim schView As New View.BuildingSiteView
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable
        Dim ds As New DataSet

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()
        builder.AddRawSQLText("SELECT * ")
        builder.AddFromClause()
        builder.AddRawSQLText(schView.ViewName)
        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(schView.Fn(View.BuildingSiteView.Fields.Building_Name))
        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        dt.TableName = schView.ViewName
        ds.Tables.Add(dt)
        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Loads every row of the named table and returns it named the same; the name is placed into
    ''' the SQL text as given, so callers pass schema table names only, and the caller adds the
    ''' result to the state.
    ''' </summary>
    Private Function AddTableToModelState(ByVal tableName As String) As DataTable

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim schSite As Schema.Site
        schSite = New Schema.Site
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT * ")
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(tableName)

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        dt.TableName = tableName
        Return dt
    End Function

    ''' <summary>
    ''' Returns every site row, unfiltered and unordered, under "DataTable".
    ''' </summary>
    Private Sub Do_SiteRMList(ByVal p_modelState As Utilities.ModelState)

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim schSite As Schema.Site
        schSite = New Schema.Site
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT * ")
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(schSite.TableName)

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)

    End Sub

    ''' <summary>
    ''' Links "RootOrganizations" to "NonRootOrganizations" and the non-root table to itself by GUID
    ''' and ParentGUID; the column ordinals are read from the root table, so both tables must share
    ''' one column order, and False means no constraints are created.
    ''' </summary>
    Private Sub DoOrganizationTree_RelateOrgTables(ByVal dsOrgs As DataSet)
        Dim dtTopLevel As DataTable = dsOrgs.Tables("RootOrganizations")
        Dim dtChildLevel As DataTable = dsOrgs.Tables("NonRootOrganizations")

        Dim primaryColIndex As Integer = dtTopLevel.Columns(OrgData.Fields.GUID.ToString).Ordinal
        Dim foreignColIndex As Integer = dtTopLevel.Columns(OrgData.Fields.ParentGUID.ToString).Ordinal
        dsOrgs.Relations.Add("RootRelationship", dtTopLevel.Columns(primaryColIndex), dtChildLevel.Columns(foreignColIndex), False)
        dsOrgs.Relations.Add("NonRootRelationship", dtChildLevel.Columns(primaryColIndex), dtChildLevel.Columns(foreignColIndex), False)
    End Sub

    ''' <summary>
    ''' Adds an organisation dropdown table for the given GUID column to that column's DataSet,
    ''' unless one of that name already exists and removal was not requested; the dropdown holds
    ''' orgs with and without parents, each query ordered by level and name.
    ''' </summary>
    Friend Sub DoOrganizationDropdownFromLoadedOrgTree(ByVal p_modelState As ModelState, ByVal dcOrgGuid As DataColumn, Optional removeExistingDropdown As Boolean = False)
        Dim ddTableName As String = DropDowns.DropDownTableName(dcOrgGuid.ColumnName)
        Dim ds As DataSet = dcOrgGuid.Table.DataSet
        ' The existing dropdown is kept unless removeExistingDropdown is True, in which case it is
        ' dropped and rebuilt.
        If ds.Tables.Contains(ddTableName) Then
            If removeExistingDropdown = False Then
                'Already added
                Exit Sub
            Else
                ds.Tables.Remove(ddTableName)
            End If
        End If
        ' "OrganizationTree_Dataset" must be in the state; it is emptied at the end of the method
        ' and stored back under the same key.
        Dim dsOrg As DataSet = CType(p_modelState.HashTable("OrganizationTree_Dataset"), DataSet)
        Dim dt As New DataTable(ddTableName)
        Dim schOrg As New OrgData
        Dim dataTableName As String = schOrg.TableName
        Dim guidFldName As String = schOrg.Fn(OrgData.Fields.GUID)
        Dim nameFldName As String = schOrg.Fn(OrgData.Fields.Organization_Name)
        Dim parentFldName As String = schOrg.Fn(OrgData.Fields.ParentGUID)
        Dim levelFldName As String = schOrg.Fn(OrgData.Fields.Organization_Level)

        Dim selectFields As String = guidFldName & ", " & nameFldName
        Dim sqlOrderBy As String = " ORDER BY " & levelFldName & ", " & nameFldName
        Dim hasParentExpression As New Utilities.Search.Item(parentFldName, " IS NOT ", DBNull.Value, DbType.Guid)
        Dim noParentExpression As New Utilities.Search.Item(parentFldName, " IS ", DBNull.Value, DbType.Guid)
        ' Two queries split orgs with a parent from those without; both use the same field list
        ' and ordering.
        Dim dtHasParent As DataTable = DoSelectWithoutDisplay(dataTableName, hasParentExpression, True, sqlOrderBy, 0, selectFields)
        Dim dtNoParent As DataTable = DoSelectWithoutDisplay(dataTableName, noParentExpression, True, sqlOrderBy, 0, selectFields)
        ' The first merge adds the schema; the second uses MissingSchemaAction.Error, which holds
        ' because both queries select the same columns.
        dt.Merge(dtHasParent, False, MissingSchemaAction.Add)
        dt.Merge(dtNoParent, True, MissingSchemaAction.Error)
        ' Renaming to DataVALUE and ValueKEY gives the table the column names the dropdown code
        ' reads.
        dt.Columns(nameFldName).ColumnName = "DataVALUE"
        dt.Columns(guidFldName).ColumnName = "ValueKEY"

        Display.Properties.ColumnIsDropdown(dcOrgGuid) = True
        ds.Tables.Add(dt)
        dsOrg.Clear()
        p_modelState.HashTable("OrganizationTree_Dataset") = dsOrg
    End Sub

    ''' <summary>
    ''' Lets another DAO supply privileges and an optional related site GUID field name before
    ''' loading the site tree.
    ''' </summary>
    Friend Sub DoSiteTree(p_modelState As ModelState, userPrivileges As Common.Privileges, Optional ByVal relatedSiteGuidFieldName As String = Nothing)
        m_UserPrivs = userPrivileges
        DoSiteTree(p_modelState, relatedSiteGuidFieldName)
    End Sub

    ''' <summary>
    ''' Loads the allowed sites into "SiteTree_Dataset"; the related field name is stored only when
    ''' given, because in VB Nothing compares equal to String.Empty.
    ''' </summary>
    Private Sub DoSiteTree(p_modelState As ModelState, Optional ByVal relatedSiteGuidFieldName As String = Nothing)
        Dim dbHelper As New DAOHelper
        Dim dsSites As DataSet = DoSiteTree_LoadSiteDataset(p_modelState, dbHelper)
        p_modelState.HashTable("SiteTree_Dataset") = dsSites
        If relatedSiteGuidFieldName <> String.Empty Then
            p_modelState.HashTable("SiteTree_RelatedSiteGuidField") = relatedSiteGuidFieldName
        End If
    End Sub

    ''' <summary>
    ''' Builds "SELECT * FROM (...) AS SiteData ORDER BY DataVALUE" over the site path view,
    ''' returning ValueKEY and DataVALUE, optionally joined to switch or dial plan associations and
    ''' filtered by them and by the user's site limits.
    ''' </summary>
    Private Function DoSiteTree_LoadSiteDataset(p_modelState As ModelState, dbHelper As DAOHelper) As DataSet
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim schSitePath As New View.SitePath

        Dim switchGuid As Guid = Global.System.Guid.Empty
        Dim isSwitchRelated As Boolean
        Dim dialPlanGuid As Guid = Global.System.Guid.Empty
        Dim isDialPlanRelated As Boolean
        ' A missing or unreadable setting counts as False, so the default label combines site name
        ' and path.
        Dim excludeSitePathFromSiteName As Boolean = ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Exclude_Site_Path_from_Site_Name"), False)

        'Get Sites specific to the incoming Switch or Dial Plan...
        sqlBuilder.AddRawSQLText("SELECT * FROM (")
        sqlBuilder.AddRawSQLText("SELECT ")
        sqlBuilder.AddRawSQLText(schSitePath.Fn(View.SitePath.Fields.GUID, True))
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText("ValueKEY")
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(schSitePath.Fn(View.SitePath.Fields.Site, True))
        ' With the setting on, DataVALUE is the bare site name and the path goes in a separate
        ' PATH column.
        If excludeSitePathFromSiteName Then
            'Use the SITE Name as the "DataVALUE"
            sqlBuilder.AddRawSQLText(" AS ")
            sqlBuilder.AddRawSQLText("DataVALUE")
            sqlBuilder.AddCommaToSQLText()
            sqlBuilder.AddRawSQLText(schSitePath.Fn(View.SitePath.Fields.Site_Path, True))
            sqlBuilder.AddRawSQLText(" AS PATH ")
        Else
            'DEFAULT: Use the Site Name + Path family tree branch as the "DataVALUE".
            sqlBuilder.AddRawSQLText(" + ' ~~~ ' + ")
            sqlBuilder.AddRawSQLText(schSitePath.Fn(View.SitePath.Fields.Site_Path, True))
            sqlBuilder.AddRawSQLText(" AS ")
            sqlBuilder.AddRawSQLText("DataVALUE")
        End If

        sqlBuilder.AddRawSQLText(" FROM ")

        ' The presence of "SwitchGUID" or "DialPlanGUID" decides which association joins are
        ' added; each value must be a Guid.
        isSwitchRelated = p_modelState.HashTable.Contains("SwitchGUID")
        isDialPlanRelated = p_modelState.HashTable.Contains("DialPlanGUID")

        If isSwitchRelated OrElse isDialPlanRelated Then
            'Create the Auto Join Statements.

            'Step 1: Auto Join Sites to SwitchSiteAssoc table.
            If isSwitchRelated Then
                switchGuid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
                sqlBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schSitePath.ViewName, schSitePath.Fn(View.SitePath.Fields.GUID), "SwitchSiteAssociation", SwitchSiteAssociation.Fields.SiteGUID.ToString, True))
            End If

            If isDialPlanRelated Then
                'STEP 2: if there is no JOIN from Step 1, we need to issue the FROM to reference the site path view.
                If isSwitchRelated Then
                    dialPlanGuid = CType(p_modelState.HashTable("DialPlanGUID"), Guid)
                    Dim tempINNERjoin As String
                    ' Need to remove the site path view name from the 2nd INNER JOIN statement, because there can't be more than
                    ' one base table or view in the same statement.
                    tempINNERjoin = ADOMod.SQLInnerJoin(schSitePath.ViewName, schSitePath.Fn(View.SitePath.Fields.GUID), "NumberPlanSiteAssociation", NumberPlanSiteAssociation.Fields.SiteGUID.ToString, True)
                    ' Mid is 1-based, so starting at the view name's length plus one drops the
                    ' leading view name from the join text, letting the second join follow the
                    ' first.
                    tempINNERjoin = Mid(tempINNERjoin, schSitePath.ViewName.Length + 1)
                    sqlBuilder.AddRawSQLText(tempINNERjoin)
                Else
                    dialPlanGuid = CType(p_modelState.HashTable("DialPlanGUID"), Guid)
                    sqlBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schSitePath.ViewName, schSitePath.Fn(View.SitePath.Fields.GUID), "NumberPlanSiteAssociation", NumberPlanSiteAssociation.Fields.SiteGUID.ToString, True))
                End If
            End If
        Else
            'Create a simple "FROM XXX" statement referencing the site path view.
            sqlBuilder.AddRawSQLText(schSitePath.ViewName)
        End If

        'WHERE clause for the Limiting of the SQL statement... the joins (above) need to be added before the WHERE clause.
        If isSwitchRelated OrElse isDialPlanRelated OrElse m_UserPrivs.IsLimitedBySite Then
            Dim dsSearch As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            If isSwitchRelated Then
                Dim schSwitchSiteAssoc As New SwitchSiteAssociation
                Dim dsSearchSwitch As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
                dsSearchSwitch.AddItemToSearch(New Utilities.Search.Item(schSwitchSiteAssoc.Fn(SwitchSiteAssociation.Fields.SwitchGUID), "=", switchGuid, DbType.Guid))
                dsSearch.AddGroupToSearch(dsSearchSwitch)
            End If
            If isDialPlanRelated Then
                Dim schDialPlanAssoc As New NumberPlanSiteAssociation
                Dim dsSearchNumberPlan As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
                dsSearchNumberPlan.AddItemToSearch(New Utilities.Search.Item(schDialPlanAssoc.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID), "=", dialPlanGuid, DbType.Guid))
                dsSearch.AddGroupToSearch(dsSearchNumberPlan)
            End If
            Dim applySiteLimit As Boolean = True
            ' Any non-Nothing value under "IgnoreProfileDataLimitByFilters", even False, turns off
            ' the site limit.
            If p_modelState.HashTable("IgnoreProfileDataLimitByFilters") IsNot Nothing Then
                applySiteLimit = False
            End If
            If m_UserPrivs.IsLimitedBySite AndAlso applySiteLimit Then
                Dim dsSearchAllow As Utilities.Search.Group = ReturnRecordsAccessibleBySite_CreateSearchGroup(m_UserPrivs, schSitePath.Fn(View.SitePath.Fields.GUID, True))
                dsSearch.AddGroupToSearch(dsSearchAllow)
            End If
            ' A site-limited user with the ignore flag and no switch or dial plan produces an
            ' empty group, so no WHERE is written.
            If dsSearch.HasItems Then
                sqlBuilder.AddWhereClauseFromSearchGroup(dsSearch, True)
            End If
        End If
        sqlBuilder.AddRawSQLText(") AS SiteData ")
        sqlBuilder.AddRawSQLText(" ORDER BY ")
        sqlBuilder.AddRawSQLText("DataVALUE")

        Dim dsSites As New DataSet
        ' The result table is named after the site path view; BuildSiteDropdownFromLoadedSiteTree
        ' later reads a table named "SitePath" from this dataset.
        dbHelper.FillDataset(dsSites, sqlBuilder.BuildDbCommand(True), schSitePath.ViewName, False)

        Return dsSites
    End Function

    ''' <summary>
    ''' Adds a dropdown of site level names, ordered by name, to the given dataset under the
    ''' dropdown table name for the Site_Level column.
    ''' </summary>
    Private Sub DoSiteTree_LoadLevelDropdownIntoSiteDataset(dbHelper As DAOHelper, dsAllowedSites As DataSet)
        Dim levelSql As DAOHelper.DAOCommandBuilder
        Dim schSiteLevel As New Schema.SiteLevel
        levelSql = DropDowns.BuildGenericDropdownSelectSql(dbHelper, schSiteLevel.Fn(Schema.SiteLevel.Fields.Level_Name), {schSiteLevel.Fn(Schema.SiteLevel.Fields.Level_Name)}, schSiteLevel.TableName, True)
        levelSql.AddRawSQLText(" ORDER BY ")
        levelSql.AddRawSQLText(schSiteLevel.Fn(Schema.SiteLevel.Fields.Level_Name))

        Dim schSite As New Schema.Site
        dbHelper.FillDataset(dsAllowedSites, levelSql.BuildDbCommand(True), DropDowns.DropDownTableName(schSite.Fn(Schema.Site.Fields.Site_Level)), True)
    End Sub

    ''' <summary>
    ''' Splits the loaded sites into "RootSites" and "NonRootSites" after adding a False "Selected"
    ''' column; a site goes to the roots when its parent is NULL or its parent is not among the
    ''' loaded sites.
    ''' </summary>
    Private Sub DoSiteTree_SplitSitesIntoTreeTables(dsAllowedSites As DataSet)
        Dim schSite As New Schema.Site
        Dim dtAllowedSites As DataTable = dsAllowedSites.Tables(schSite.TableName)
        dtAllowedSites.Columns.Add("Selected", GetType(Boolean))
        Dim dtRootSites As DataTable = dtAllowedSites.Clone
        dtRootSites.TableName = "RootSites"
        Dim dtNonRootSites As DataTable = dtAllowedSites.Clone
        dtNonRootSites.TableName = "NonRootSites"

        Dim parentGUIDColIndex As Integer = dtAllowedSites.Columns(schSite.Fn(Schema.Site.Fields.ParentGUID)).Ordinal
        Dim parentGuid As Guid
        Dim brokenGuid As Integer = dtAllowedSites.Columns("Selected").Ordinal
        Dim guidColIndex As Integer = dtAllowedSites.Columns(schSite.Fn(Schema.Site.Fields.GUID)).Ordinal
        Dim siteGuid As Guid
        ' Collects every loaded site GUID, used to tell whether a site's parent was loaded.
        Dim listOfParentGUIDs As New List(Of Guid)
        For Each dr As DataRow In dtAllowedSites.Rows
            siteGuid = CType(dr.Item(guidColIndex), Guid)
            If Not listOfParentGUIDs.Contains(siteGuid) Then
                listOfParentGUIDs.Add(siteGuid)
            End If
        Next

        For Each dr As DataRow In dtAllowedSites.Rows
            ' Selected is set before ImportRow, so both copies carry the False value.
            dr.Item(brokenGuid) = False
            If dr.Item(parentGUIDColIndex) Is DBNull.Value Then
                dtRootSites.ImportRow(dr)
            Else
                parentGuid = CType(dr.Item(parentGUIDColIndex), Guid)
                ' For example sites A (no parent), B (parent A) and C (parent outside the set)
                ' give roots A and C and non-root B, so children of filtered-out parents still
                ' appear.
                If listOfParentGUIDs.Contains(parentGuid) Then
                    dtNonRootSites.ImportRow(dr)
                Else
                    dtRootSites.ImportRow(dr)
                End If

            End If
        Next
        dsAllowedSites.Tables.Add(dtRootSites)
        dsAllowedSites.Tables.Add(dtNonRootSites)
    End Sub

    ''' <summary>
    ''' Links "RootSites" to "NonRootSites" and the non-root table to itself by GUID and ParentGUID,
    ''' using ordinals from the root table, without constraints.
    ''' </summary>
    Private Sub DoSiteTree_RelateSiteTables(dsSites As DataSet)
        Dim dtTopLevel As DataTable = dsSites.Tables("RootSites")
        Dim dtChildLevel As DataTable = dsSites.Tables("NonRootSites")

        Dim primaryColIndex As Integer = dtTopLevel.Columns(Schema.Site.Fields.GUID.ToString).Ordinal
        Dim foreignColIndex As Integer = dtTopLevel.Columns(Schema.Site.Fields.ParentGUID.ToString).Ordinal
        dsSites.Relations.Add("PrimaryAssociation", dtTopLevel.Columns(primaryColIndex), dtChildLevel.Columns(foreignColIndex), False)
        dsSites.Relations.Add("SecondaryAssociation", dtChildLevel.Columns(primaryColIndex), dtChildLevel.Columns(foreignColIndex), False)
    End Sub

    ''' <summary>
    ''' Copies the loaded site table into a dropdown table for the given GUID column and adds it to
    ''' that column's DataSet, unless such a table already exists and removal was not requested.
    ''' </summary>
    Friend Sub BuildSiteDropdownFromLoadedSiteTree(ByVal p_modelState As Utilities.ModelState, ByVal dcSiteGuid As DataColumn, Optional removeExistingDropdown As Boolean = False)
        Dim ddTableName As String = DropDowns.DropDownTableName(dcSiteGuid.ColumnName)
        Dim ds As DataSet = dcSiteGuid.Table.DataSet
        If ds.Tables.Contains(ddTableName) Then
            If removeExistingDropdown = False Then
                'Already added
                Exit Sub
            Else
                ds.Tables.Remove(ddTableName)
            End If
        End If
        Dim dsSite As DataSet = CType(p_modelState.HashTable("SiteTree_Dataset"), DataSet)

        ' Copy keeps the original site table in the state unchanged.
        Dim dtSites As DataTable = dsSite.Tables("SitePath").Copy
        dtSites.TableName = ddTableName

        ' Positions 0 and 1 hold ValueKEY and DataVALUE because DoSiteTree_LoadSiteDataset selects
        ' them first and second.
        dtSites.Columns(1).ColumnName = "DataVALUE"
        dtSites.Columns(0).ColumnName = "ValueKEY"

        'Make sure we only keep the "ValueKEY" and "DataVALUE" columns.
        Dim listOfColumnsToRemove As New List(Of DataColumn)
        For Each colDiff As DataColumn In dtSites.Columns
            Select Case colDiff.ColumnName
                Case "DataVALUE", "ValueKEY"
                    Continue For
            End Select

            listOfColumnsToRemove.Add(colDiff)
        Next
        For Each colRemove As DataColumn In listOfColumnsToRemove
            dtSites.Columns.Remove(colRemove)
        Next
        Display.Properties.ColumnIsDropdown(dcSiteGuid) = True
        ds.Tables.Add(dtSites)
    End Sub

    ''' <summary>
    ''' Lets another DAO supply privileges, the Selected-column choice and an optional related
    ''' switch field name.
    ''' </summary>
    Friend Sub DoSwitchList(p_modelState As ModelState, userPrivileges As Common.Privileges, addSelectedColumn As Boolean, Optional ByVal relatedSwitchGuidFieldName As String = Nothing)
        m_UserPrivs = userPrivileges
        DoSwitchList(p_modelState, addSelectedColumn, relatedSwitchGuidFieldName)
    End Sub

    ''' <summary>
    ''' Loads allowed switches, loads their sites, relates the two tables, optionally adds a False
    ''' "Selected" column and stores the result under "SwitchList_Dataset"; the site load needs the
    ''' switch table, and the relation needs both.
    ''' </summary>
    Private Sub DoSwitchList(p_modelState As ModelState, addSelectedColumn As Boolean, Optional ByVal relatedSwitchGuidFieldName As String = Nothing)
        Dim dbHelper As New DAOHelper
        Dim dsSwitch As DataSet = DoSwitchList_LoadSwitchDataset(dbHelper, p_modelState)
        DoSwitchList_LoadRelatedSites(dbHelper, dsSwitch, p_modelState)
        DoSwitchList_RelateSwitchToSites(dsSwitch)
        If addSelectedColumn Then
            DoSwitchList_AddSelectedColumn(dsSwitch)
        End If
        p_modelState.HashTable("SwitchList_Dataset") = dsSwitch
        If relatedSwitchGuidFieldName <> String.Empty Then
            p_modelState.HashTable("SwitchList_RelatedSwitchGuidField") = relatedSwitchGuidFieldName
        End If
    End Sub

    ''' <summary>
    ''' Adds a "Selected" column set to False on every row of the "SwitchListBySite" table.
    ''' </summary>
    Private Sub DoSwitchList_AddSelectedColumn(dsAllowedSwitches As DataSet)
        Dim dtAllowedSwitches As DataTable = dsAllowedSwitches.Tables("SwitchListBySite")
        dtAllowedSwitches.Columns.Add("Selected", GetType(Boolean))
        Dim brokenGuid As Integer = dtAllowedSwitches.Columns("Selected").Ordinal
        For Each dr As DataRow In dtAllowedSwitches.Rows
            dr.Item(brokenGuid) = False
        Next
    End Sub


    ''' <summary>
    ''' Loads each switch's sites by left-joining the switch/site view to the site table, returning
    ''' the switch GUID (aliased to the switch GUID field name) with site name, level and code,
    ''' limited for non-administrators by switch permissions and, when applicable, by site.
    ''' </summary>
    Private Sub DoSwitchList_LoadRelatedSites(dbHelper As DAOHelper, dsAllowedSwitches As DataSet, p_modelState As ModelState)
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim schView As New View.SwitchListBySite
        Dim schSite As New Schema.Site

        sqlBuilder.AddRawSQLText("SELECT ")
        sqlBuilder.AddRawSQLText(schView.Fn(View.SwitchList.Fields.GUID, True))
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText(schView.Fn(View.SwitchList.Fields.GUID))
        sqlBuilder.AddRawSQLText(",")
        sqlBuilder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site, True))
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site))
        sqlBuilder.AddRawSQLText(",")
        sqlBuilder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site_Level, True))
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site_Level))
        sqlBuilder.AddRawSQLText(",")
        sqlBuilder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site_Code, True))
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText(schSite.Fn(Schema.Site.Fields.Site_Code))
        sqlBuilder.AddRawSQLText(" FROM ")
        ' Left outer join, so a view row whose site GUID has no matching site still returns, with
        ' NULL site fields.
        sqlBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schView.ViewName, schView.FnAdditional(View.ViewSiteAssociation.AdditionalFields.SiteGUID), schSite.TableName, schSite.Fn(Schema.Site.Fields.GUID), True))

        ' System administrators get every row; other users are limited to switches their profiles
        ' allow.
        If Not m_UserPrivs.IsSystemAdministrator Then
            Dim switchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

            'Limit by Switch
            Dim searchGroupProfileSwitch As Utilities.Search.Group = ReturnRecordsAccessibleByPermissions_CreateSearchGroup(m_UserPrivs, New ProfileSwitchAssociation(), schView.Fn(View.SwitchList.Fields.GUID, True), True)
            switchGroup.AddGroupToSearch(searchGroupProfileSwitch)

            If m_UserPrivs.IsLimitedBySite Then
                Dim searchGroupSite As Utilities.Search.Group = ReturnRecordsAccessibleBySite_CreateSearchGroup(m_UserPrivs, schView.FnAdditional(View.ViewSiteAssociation.AdditionalFields.SiteGUID, True))
                switchGroup.AddGroupToSearch(searchGroupSite)
            End If

            sqlBuilder.AddWhereClauseFromSearchGroup(switchGroup, True)
        End If

        dbHelper.FillDataset(dsAllowedSwitches, sqlBuilder.BuildDbCommand(True), schSite.TableName, False)
        ' When the fill leaves no site table, an empty one with the query's schema is added so the
        ' relation step below still finds it.
        If Not dsAllowedSwitches.Tables.Contains(schSite.TableName) Then
            dsAllowedSwitches.Tables.Add(dbHelper.FillSchema(sqlBuilder.BuildDbCommand(True), schSite.TableName))
        End If
        ' Site level dropdown and display properties are added for the site table after it exists.
        DoSiteTree_LoadLevelDropdownIntoSiteDataset(dbHelper, dsAllowedSwitches)

        Dim helperDisplay As New DisplayBuilder(dbHelper, String.Empty)
        helperDisplay.FillPropertiesWithoutDisplay(dsAllowedSwitches, schSite, Nothing, Nothing, m_UserPrivs, p_modelState)
    End Sub

    ''' <summary>
    ''' Loads GUID and name of the switches the user may see, optionally only those linked to the
    ''' dial plan in "DialPlanGUID", grouped so each switch appears once.
    ''' </summary>
    Private Function DoSwitchList_LoadSwitchDataset(dbHelper As DAOHelper, p_modelState As ModelState) As DataSet
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim schSwitchListByDialPlan As New View.SwitchListBySite

        sqlBuilder.AddRawSQLText("SELECT ")
        DoSwitchList_LoadSwitchDataset_BuildFieldList(sqlBuilder, schSwitchListByDialPlan)
        sqlBuilder.AddRawSQLText(" FROM ")

        'See if we need a database Auto Join if working with a specific Dial Plan
        Dim dialPlanGuid As Guid = Global.System.Guid.Empty
        Dim isDialPlanRelated As Boolean = p_modelState.HashTable.Contains("DialPlanGUID")

        'Create the Auto Join Statements.
        If isDialPlanRelated Then
            dialPlanGuid = CType(p_modelState.HashTable("DialPlanGUID"), Guid)
            sqlBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schSwitchListByDialPlan.ViewName, schSwitchListByDialPlan.Fn(View.SwitchList.Fields.GUID), "NumberPlanSwitchAssociation", NumberPlanSwitchAssociation.Fields.SwitchGUID.ToString, True))
        Else
            sqlBuilder.AddRawSQLText(schSwitchListByDialPlan.ViewName)
        End If

        'WHERE clause for the Limiting of the SQL statement...
        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        ' Non-administrators are limited by profile switch permissions and, when site-limited, by
        ' the view's site GUID.
        If Not m_UserPrivs.IsSystemAdministrator Then
            Dim searchGroupProfileSwitch As Utilities.Search.Group = ReturnRecordsAccessibleByPermissions_CreateSearchGroup(m_UserPrivs, New ProfileSwitchAssociation(), schSwitchListByDialPlan.Fn(View.SwitchList.Fields.GUID), True)
            searchGroup.AddGroupToSearch(searchGroupProfileSwitch)

            If m_UserPrivs.IsLimitedBySite Then
                Dim searchGroupSite As Utilities.Search.Group = ReturnRecordsAccessibleBySite_CreateSearchGroup(m_UserPrivs, schSwitchListByDialPlan.FnAdditional(View.ViewSiteAssociation.AdditionalFields.SiteGUID, True))
                searchGroup.AddGroupToSearch(searchGroupSite)
            End If
        End If

        If isDialPlanRelated Then
            Dim schDialPlanAssoc As New Common.Schema.NumberPlanSwitchAssociation
            Dim dsSearchDialPlanAssoc As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            dsSearchDialPlanAssoc.AddItemToSearch(New Utilities.Search.Item(schDialPlanAssoc.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID), "=", dialPlanGuid, DbType.Guid))
            searchGroup.AddGroupToSearch(dsSearchDialPlanAssoc)
        End If
        ' The WHERE clause is written only when at least one group or item was added, so an
        ' administrator with no dial plan gets all switches.
        If searchGroup.Groups.Count > 0 OrElse searchGroup.Items.Count > 0 Then
            sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
        End If

        'Add a group by to prevent repeating records.
        sqlBuilder.AddRawSQLText(" GROUP BY ")
        DoSwitchList_LoadSwitchDataset_BuildFieldList(sqlBuilder, schSwitchListByDialPlan)

        Dim dsSwitch As New DataSet
        dbHelper.FillDataset(dsSwitch, sqlBuilder.BuildDbCommand(True), schSwitchListByDialPlan.ViewName, True)

        Dim helperDisplay As New DisplayBuilder(dbHelper, String.Empty)
        helperDisplay.FillPropertiesWithoutDisplay(dsSwitch, schSwitchListByDialPlan, Nothing, Nothing, m_UserPrivs, p_modelState)

        Return dsSwitch
    End Function

    ''' <summary>
    ''' Shared by SELECT and GROUP BY so the two field lists always match exactly.
    ''' </summary>
    Private Sub DoSwitchList_LoadSwitchDataset_BuildFieldList(sqlBuilder As DAOHelper.DAOCommandBuilder, schSwitch As View.SwitchListBySite)
        sqlBuilder.AddRawSQLText(schSwitch.Fn(View.SwitchList.Fields.GUID, True))
        sqlBuilder.AddRawSQLText(",")
        sqlBuilder.AddRawSQLText(schSwitch.Fn(View.SwitchList.Fields.Switch_Name, True))
    End Sub

    ''' <summary>
    ''' Relates each switch to its site rows through the switch GUID, which LoadRelatedSites returns
    ''' in a column named "GUID"; no constraints are created.
    ''' </summary>
    Private Sub DoSwitchList_RelateSwitchToSites(ByVal dsAllowedSwitches As DataSet)
        Dim schSwitchListBySite As New View.SwitchListBySite
        Dim schSite As New Schema.Site
        Dim dtSwitch As DataTable = dsAllowedSwitches.Tables(schSwitchListBySite.ViewName)
        Dim dtSite As DataTable = dsAllowedSwitches.Tables(schSite.TableName)
        dsAllowedSwitches.Relations.Add("Site", dtSwitch.Columns("GUID"), dtSite.Columns("GUID"), False)
    End Sub

    ''' <summary>
    ''' Copies the loaded switch table into a dropdown table for the given column and adds it to
    ''' that column's DataSet; DoSwitchList must have run first, and a second call for the same
    ''' column fails because a DataSet rejects duplicate table names.
    ''' </summary>
    Friend Sub BuildSwitchDropdownFromLoadedSwitchList(ByVal p_modelState As Utilities.ModelState, dcSwitchGuid As DataColumn)
        Dim ds As DataSet = CType(p_modelState.HashTable("SwitchList_Dataset"), DataSet)

        Dim dtSwitches As DataTable = ds.Tables("SwitchListBySite").Copy
        dtSwitches.TableName = DropDowns.DropDownTableName(dcSwitchGuid.ColumnName)

        dtSwitches.Columns(Common.Schema.Switch.Fields.Switch_Name.ToString).ColumnName = "DataVALUE"
        dtSwitches.Columns(Common.Schema.Switch.Fields.GUID.ToString).ColumnName = "ValueKEY"
        Display.Properties.ColumnIsDropdown(dcSwitchGuid) = True
        dcSwitchGuid.Table.DataSet.Tables.Add(dtSwitches)
    End Sub


    ''' <summary>
    ''' Returns the switches of one site as ValueKEY/DataVALUE pairs; "Site_GUID" must parse as a
    ''' GUID.
    ''' </summary>
    Private Sub Do_SwitchListBySite(ByVal p_modelState As Utilities.ModelState)
        Dim siteGUID As Guid
        siteGUID = New Guid(p_modelState.HashTable("Site_GUID").ToString)
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim schSwitchList As New View.SwitchListBySite
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dt As New DataTable
        Dim schField As String

        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(schSwitchList.Fn(View.SwitchList.Fields.GUID))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("ValueKEY")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(schSwitchList.Fn(View.SwitchList.Fields.Switch_Name))
        builder.AddRawSQLText(" AS ")
        builder.AddRawSQLText("DataVALUE")
        builder.AddRawSQLText(" FROM " & schSwitchList.ViewName)
        builder.AddRawSQLText(" WHERE ")
        schField = schSwitchList.FnAdditional(View.ViewSiteAssociation.AdditionalFields.SiteGUID)
        builder.AddSQLExpression(schField, "=", siteGUID, DbType.Guid)

        dataAdapter.SelectCommand = builder.BuildDbCommand(True)
        dataAdapter.SelectCommand.Connection = dbConn
        dataAdapter.Fill(dt)
        p_modelState.HashTable.Add("DataTable", dt)

    End Sub

    ''' <summary>
    ''' Lets another DAO supply privileges, the Selected-column choice and an optional related field
    ''' name.
    ''' </summary>
    Friend Sub DoWorkCenterList(p_modelState As ModelState, userPrivileges As Common.Privileges, addSelectedColumn As Boolean, Optional ByVal relatedWorkCenterGuidFieldName As String = Nothing)
        m_UserPrivs = userPrivileges
        DoWorkCenterList(p_modelState, addSelectedColumn, relatedWorkCenterGuidFieldName)
    End Sub

    ''' <summary>
    ''' Loads allowed work centers, optionally adds the Selected column, and stores the dataset
    ''' under "WorkCenterList_Dataset"; the related field name goes under
    ''' "WorkCenterList_RelatedSwitchGuidField".
    ''' </summary>
    Private Sub DoWorkCenterList(p_modelState As ModelState, addSelectedColumn As Boolean, Optional ByVal relatedWorkCenterGuidFieldName As String = Nothing)
        Dim dbHelper As New DAOHelper
        Dim dsWorkCenter As DataSet = DoWorkCenterList_LoadWorkCenterDataset(dbHelper, p_modelState)
        If addSelectedColumn Then
            DoWorkCenterList_AddSelectedColumn(dsWorkCenter)
        End If
        p_modelState.HashTable("WorkCenterList_Dataset") = dsWorkCenter
        If relatedWorkCenterGuidFieldName <> String.Empty Then
            p_modelState.HashTable("WorkCenterList_RelatedSwitchGuidField") = relatedWorkCenterGuidFieldName
        End If
    End Sub

    ''' <summary>
    ''' Adds a False "Selected" column to the table named "WorkCenter".
    ''' </summary>
    Private Sub DoWorkCenterList_AddSelectedColumn(dsAllowedWorkCenteres As DataSet)
        Dim dtAllowedSwitches As DataTable = dsAllowedWorkCenteres.Tables("WorkCenter")
        dtAllowedSwitches.Columns.Add("Selected", GetType(Boolean))
        Dim brokenGuid As Integer = dtAllowedSwitches.Columns("Selected").Ordinal
        For Each dr As DataRow In dtAllowedSwitches.Rows
            dr.Item(brokenGuid) = False
        Next
    End Sub

    ''' <summary>
    ''' Selects GUID and name of work centers, limited for non-administrators to those their
    ''' profiles allow, then fills display properties for the table.
    ''' </summary>
    Private Function DoWorkCenterList_LoadWorkCenterDataset(dbHelper As DAOHelper, p_modelState As ModelState) As DataSet
        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim schWorkCenter As New Schema.WorkCenter

        sqlBuilder.AddRawSQLText("SELECT ")
        DoWorkCenterList_LoadWorkCenterDataset_BuildFieldList(sqlBuilder, schWorkCenter)
        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(schWorkCenter.TableName)

        'WHERE clause for the Limiting of the SQL statement...
        If Not m_UserPrivs.IsSystemAdministrator Then
            Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            Dim searchGroupProfileWorkCenter As Utilities.Search.Group = ReturnRecordsAccessibleByPermissions_CreateSearchGroup(m_UserPrivs, New ProfileWorkCenterAssociation(), schWorkCenter.Fn(Schema.WorkCenter.Fields.GUID), True)
            searchGroup.AddGroupToSearch(searchGroupProfileWorkCenter)
            sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
        End If

        Dim dsWorkCenterDs As New DataSet
        dbHelper.FillDataset(dsWorkCenterDs, sqlBuilder.BuildDbCommand(True), schWorkCenter.TableName, True)

        Dim helperDisplay As New DisplayBuilder(dbHelper, String.Empty)
        helperDisplay.FillPropertiesWithoutDisplay(dsWorkCenterDs, schWorkCenter, Nothing, Nothing, m_UserPrivs, p_modelState)

        Return dsWorkCenterDs
    End Function

    Private Sub DoWorkCenterList_LoadWorkCenterDataset_BuildFieldList(sqlBuilder As DAOHelper.DAOCommandBuilder, schWorkCenter As Schema.WorkCenter)
        sqlBuilder.AddRawSQLText(schWorkCenter.Fn(Schema.WorkCenter.Fields.GUID))
        sqlBuilder.AddRawSQLText(",")
        sqlBuilder.AddRawSQLText(schWorkCenter.Fn(Schema.WorkCenter.Fields.Name))
    End Sub

    ''' <summary>
    ''' Logs a user in: returns empty menu and action customization tables, gives the session a new
    ''' security monitor GUID, records the full name, writes the monitor row as a login and then
    ''' checks whether the search index needs initialising; m_UserPrivs must already be set.
    ''' </summary>
    Private Sub Do_Login(ByVal p_modelState As Utilities.ModelState)
        Dim subDS As DataSet
        subDS = New DataSet
        Dim dbHelper As New DAOHelper
        ' Copy gives the caller tables it owns, separate from the ones the schema helper returned.
        subDS.Tables.Add(DAOHelper.StandardData.GetTableFromSchema(dbHelper, New MenuCustomization, Nothing).Copy)
        subDS.Tables.Add(DAOHelper.StandardData.GetTableFromSchema(dbHelper, New ActionCustomization, Nothing).Copy)
        ' A new GUID makes the heartbeat find no existing row, so it takes the insert path, which
        ' also removes the user's older session rows.
        m_UserPrivs.SecurityMonitorGUID = Global.System.Guid.NewGuid
        'Make sure that a full name is set for this user.
        'This field is used by the Security Monitor.
        m_UserPrivs.FullName = GetUserFullName(m_UserPrivs.UserGUID)
        p_modelState.HashTable.Add("DataSet", subDS)
        p_modelState.HashTable.Add("Privileges", m_UserPrivs)

        'Now add the entry to the global security monitor
        p_modelState.HashTable("LoggingIn_SecurityMonitorUpdate") = "LoggingIn_SecurityMonitorUpdate"
        Do_UpdateOrAddNewRecordForHeartbeat(p_modelState)
        p_modelState.HashTable.Remove("LoggingIn_SecurityMonitorUpdate")

        DoSystemInit(p_modelState)

    End Sub

    ''' <summary>
    ''' Builds "First Last" for a user, trimming so a missing part leaves no stray space ("Ann" with
    ''' no last name gives "Ann"); an unknown GUID gives "(User not found)".
    ''' </summary>
    Private Function GetUserFullName(ByVal userGUID As Guid) As String
        Using loader As New DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.UserLookup.DTOBasic)
            Dim userItem As Unique.DTO.Table.UserLookup.DTOBasic = loader.TryLoadDataByGuid(userGUID)
            If userItem Is Nothing Then Return "(User not found)"

            Return Trim(userItem.FirstName & " " & userItem.LastName)
        End Using
    End Function

    ''' <summary>
    ''' Logs a user out in order: ends the web session, deletes the security monitor row, removes
    ''' reservations, clears the cached privileges and releases the push-event listener.
    ''' </summary>
    Private Sub Do_Logout(ByVal p_modelState As Utilities.ModelState)
        Unique.Session.WebSession.LogoutUser(m_UserPrivs.CoreUser)

        'Now delete the entry from global security monitor
        Dim smDao As New SecurityMonitor
        ' "Privileges" is present only for the SecurityMonitor DAO call and removed right after.
        p_modelState.HashTable("Privileges") = m_UserPrivs
        smDao.Do_DeleteFromAnotherDAOClass(p_modelState)
        p_modelState.HashTable.Remove("Privileges")

        ' take out the Actions that were being locked by the Logined UserGUID
        Do_RemoveFromReserve(p_modelState)


        CoreManager.Value.Memory.Session("PrivilegeSessionKey") = Nothing
        CoreManager.Value.Memory.Session.RemoveFromCache("PrivilegeSessionKey")

        DoReleasePushEventListener(p_modelState)
    End Sub
    ''' <summary>
    ''' Deletes the current user's record locks made from this machine, matched on user GUID and the
    ''' MAC address text; a failure while executing is swallowed, while a failure to open the
    ''' connection propagates.
    ''' </summary>
    Private Sub Do_CleanupOldLockingRecordsByUserAndMacAddress()
        Dim schRecordLocking As Schema.RecordLocking = New Schema.RecordLocking
        Dim userGuid As Guid = m_UserPrivs.UserGUID
        Dim macAddress As String = Numbers.MacAddresses
        Dim dbHelper As New DAOHelper
        Dim daoHelperCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        daoHelperCommandBuilder.AddRawSQLText("DELETE FROM " & schRecordLocking.TableName)
        daoHelperCommandBuilder.AddRawSQLText(" WHERE ")
        daoHelperCommandBuilder.AddSQLExpression(schRecordLocking.Fn(Schema.RecordLocking.Fields.UserGUID), "=", userGuid, DbType.Guid)
        daoHelperCommandBuilder.AddRawSQLText(" AND ")
        daoHelperCommandBuilder.AddSQLExpression(schRecordLocking.Fn(Schema.RecordLocking.Fields.MAC_Address), "=", macAddress, DbType.String)
        Dim dbCmd As DbCommand = daoHelperCommandBuilder.BuildDbCommand(True)
        dbCmd.Connection = dbHelper.DB.CreateConnection
        dbCmd.Connection.Open()
        ' Finally closes the connection whether or not the delete succeeds.
        Try
            dbCmd.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            dbCmd.Connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the default-settings repair tool; the model state is not read or written.
    ''' </summary>
    Private Sub Do_SystemCheckDefault(ByVal p_modelState As Utilities.ModelState)
        Dim repairTool As Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings = New Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings
        repairTool.RunRepair()
    End Sub
    ''' <summary>
    ''' Returns whether automatic billing is enabled for the account type in "IsOfficial", under the
    ''' key "Enable Automatic Official Billing".
    ''' </summary>
    Private Sub GetOfficialStatus(ByVal p_modelState As Utilities.ModelState)
        Dim official As Common.Schema.BillingAccount.Account_Type = CType(p_modelState.HashTable("IsOfficial"), Common.Schema.BillingAccount.Account_Type)
        p_modelState.HashTable.Add("Enable Automatic Official Billing", isEnabled(official))
    End Sub

    ''' <summary>
    ''' (Friend) Do not override as it is used in other DAOs.
    ''' </summary>
    Public Shared Function isEnabled(ByVal p_official As Common.Schema.BillingAccount.Account_Type) As Boolean
        Dim shortSS As String
        If p_official = Common.Schema.BillingAccount.Account_Type.OFFICIAL Then
            shortSS = "Enable Automatic Official Billing"
        Else
            shortSS = "Enable Automatic Unofficial Billing"
        End If

        'Create our helper and DbDataAdapter to get the setting value.
        Dim sqlDataAdapter As DbDataAdapter
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim schSysSettings As Common.Schema.SystemSettings
        schSysSettings = New Common.Schema.SystemSettings
        Dim dsSettings As DataSet
        dsSettings = New DataSet
        Dim dtSettings As DataTable
        dtSettings = New DataTable
        sqlDataAdapter = dbHelper.GetAdapterWithCommandBuilder()

        'Create a connection to the appropriate database
        Dim dbConn As DbConnection
        dbConn = dbHelper.DB.CreateConnection()

        'Create an SQL string and Command object with the CommandBuilder.
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("SELECT * From " & schSysSettings.TableName & " ")
        builder.AddRawSQLText("WHERE ")
        builder.AddSQLExpression(schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name), "=", shortSS, DbType.String)

        sqlDataAdapter.SelectCommand = builder.BuildDbCommand(True)
        sqlDataAdapter.SelectCommand.Connection = dbConn
        sqlDataAdapter.Fill(dtSettings)

        ' Only the first matching row is read.
        Return CBool(dtSettings.Rows(0).Item(schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Value)))
    End Function

    ''' <summary>
    ''' Writes the automatic billing flag from the state into the official or unofficial setting
    ''' row, chosen by the account type in "IsOfficial".
    ''' </summary>
    Private Sub UpdateOfficialStatus(ByVal p_modelState As Utilities.ModelState)
        Dim official As Common.Schema.BillingAccount.Account_Type = CType(p_modelState.HashTable("IsOfficial"), Common.Schema.BillingAccount.Account_Type)
        Dim shortSS As String
        If official = Common.Schema.BillingAccount.Account_Type.OFFICIAL Then
            shortSS = "Enable Automatic Official Billing"
        Else
            shortSS = "Enable Automatic Unofficial Billing"
        End If

        Dim isSettingEnabled As Boolean = CType(p_modelState.HashTable("Enable Automatic Official Billing"), Boolean)
        Dim schSysSettings As New Common.Schema.SystemSettings
        Dim strSettingName As String = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)
        Dim strSettingValue As String = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Value)

        'Create our helper to get us what we need.
        Dim dbHelper As New DAOHelper

        'Create the update command
        Dim daoHelperCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        daoHelperCommandBuilder.AddRawSQLText("UPDATE ")
        daoHelperCommandBuilder.AddRawSQLText(schSysSettings.TableName)
        daoHelperCommandBuilder.AddRawSQLText(" SET ")
        daoHelperCommandBuilder.AddRawSQLText(strSettingValue & " = ")
        ' The value is bound as a Boolean parameter; only the setting name in the WHERE clause
        ' picks the row.
        daoHelperCommandBuilder.AddSQLParameter(strSettingValue, isSettingEnabled, DbType.Boolean)
        daoHelperCommandBuilder.AddRawSQLText(" WHERE ")
        daoHelperCommandBuilder.AddSQLExpression(strSettingName, "=", shortSS, DbType.String)
        Dim dbCmd As DbCommand = daoHelperCommandBuilder.BuildDbCommand(True)

        dbCmd.Connection = dbHelper.DB.CreateConnection()
        ' ExecuteNonQuery needs an open connection, so it is opened here and closed in Finally
        ' even when the update fails.
        dbCmd.Connection.Open()

        Try
            dbCmd.ExecuteNonQuery()
        Finally
            dbCmd.Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Friend entry point for other DAOs to read one setting value as text.
    ''' </summary>
    Friend Function Do_GetSettingValueByName(ByVal SettingName As String) As String
        Return GetSettingValue(SettingName)
    End Function

    ''' <summary>
    ''' Reads one setting value as text; no matching row gives Nothing from ExecuteScalar and a NULL
    ''' value gives DBNull, whose ToString is empty, so both end as an empty string.
    ''' </summary>
    Private Function GetSettingValue(ByVal TheSettingName As String) As String
        Dim schSysSettings As Common.Schema.SystemSettings
        schSysSettings = New Common.Schema.SystemSettings

        Dim settingValue As Object
        settingValue = Nothing
        Dim strSettingValue As String
        strSettingValue = ""
        Dim settingName As String
        settingName = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper

        Dim daoCmd As DAOHelper.DAOCommandBuilder
        daoCmd = New DAOHelper.DAOCommandBuilder(dbHelper)

        daoCmd.AddRawSQLText("SELECT " & schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Value) & " FROM " & schSysSettings.TableName & " WHERE ")
        daoCmd.AddSQLExpression(schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name), "=", TheSettingName, DbType.String)

        settingValue = dbHelper.DB.ExecuteScalar(daoCmd.BuildDbCommand(True))

        If Not settingValue Is Nothing Then
            strSettingValue = settingValue.ToString
        End If

        Return strSettingValue
    End Function

    ''' <summary>
    ''' Requires "SettingName" and returns its value under "ReturnValue"; a missing name throws the
    ''' explicit NullReferenceException.
    ''' </summary>
    Private Sub Do_GetSettingValueByName(ByVal modState As ModelState)

        If Not modState.HashTable.Contains("SettingName") Then Throw New NullReferenceException("The SettingName is required when requesting the system setting value.")
        Dim sysSettingName As String = modState.HashTable("SettingName").ToString()
        Dim strSettingValue As String = GetSettingValue(sysSettingName)
        modState.HashTable.Add("ReturnValue", strSettingValue)

    End Sub

    ''' <summary>
    ''' Same lookup through the base ExecuteScalarBySearch, converting the result to a string.
    ''' </summary>
    Friend Function GetSystemSettingByName(ByVal systemSettingName As String) As String
        Dim schSysSettings As New Common.Schema.SystemSettings
        Dim fnSetName As String = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)
        Dim fnSetValue As String = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Value)
        Dim dbHelper As New DAOHelper
        Dim settingValue As Object = ExecuteScalarBySearch(dbHelper, schSysSettings.TableName, fnSetValue, New Utilities.Search.Item(fnSetName, "=", systemSettingName, DbType.String), False)
        Return StringManip.ObjectToString(settingValue)
    End Function

    ''' <summary>
    ''' Returns every column of every setting in the category from "SettingCategory" as a DataSet
    ''' under "ReturnValue"; the category key is required.
    ''' </summary>
    Private Sub Do_GetSettingByCategory(ByVal modState As ModelState)
        If Not modState.HashTable.Contains("SettingCategory") Then Throw New NullReferenceException("The SettingCategory is required when requesting the system setting value.")

        Dim schSysSettings As New Common.Schema.SystemSettings

        Dim sysSettingCategory As String = modState.HashTable("SettingCategory").ToString()
        Dim dsSettings As DataSet
        Dim helper As New DAOHelper
        Dim daoCmd As New DAOHelper.DAOCommandBuilder(helper)

        daoCmd.AddRawSQLText("SELECT * FROM " & schSysSettings.TableName & " WHERE ")
        daoCmd.AddSQLExpression(schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Category), "=", sysSettingCategory, DbType.String)

        dsSettings = helper.DB.ExecuteDataSet(daoCmd.BuildDbCommand(True))
        modState.HashTable.Add("ReturnValue", dsSettings)

    End Sub

    ''' <summary>
    ''' Builds the settings edit display for a category and, optionally, one setting name; CStr of a
    ''' missing name gives Nothing, which VB treats as equal to String.Empty, so only the category
    ''' filter is applied then.
    ''' </summary>
    Private Sub Do_SystemSettingSelect(ByVal p_modelState As Utilities.ModelState)
        Dim schSysSettings As New Common.Schema.SystemSettings
        Dim selectedSettingName As String = CStr(p_modelState.HashTable(schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)))
        Dim selectedCategorey As String = CStr(p_modelState.HashTable(schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Category)))
        Dim ps As New DisplayBuilderHelper
        Dim settingName As String = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)
        Dim categoryName As String = schSysSettings.Fn(Common.Schema.SystemSettings.Fields.Category)

        Dim groupSearchPreSettings As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        If selectedSettingName <> String.Empty Then
            groupSearchPreSettings.AddItemToSearch(New Utilities.Search.Item(settingName, "=", selectedSettingName, DbType.String))
        End If
        groupSearchPreSettings.AddItemToSearch(New Utilities.Search.Item(categoryName, "=", selectedCategorey, DbType.String))

        ' The display is built per user privileges with the InsertUpdate display key and the base
        ' ordering clause.
        Dim ds As DataSet = ps.BuildDisplayDataByUserPrivileges(m_settings.Displays.InsertUpdate, m_UserPrivs, groupSearchPreSettings, Me.DoList_OrderByClause, Nothing, Nothing, Nothing, Nothing, Nothing)
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns all system settings in a DataSet, plus the switch list under the Switch table name
    ''' key, a server revision of 1 and the user's settings.
    ''' </summary>
    Private Sub DoGetAllSystemSettings(ByVal p_modelState As Utilities.ModelState)
        Dim loader As New LoadAllSettings
        Dim dt As DataTable = loader.LoadTable
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        p_modelState.HashTable("DataSet") = ds

        'Note that we are loading these at the same time as the user settings; the users should therefore have
        ' all of the allowed switches
        Dim activeStatusBits As New HashSet(Of Byte)
        Dim lstSwitches As List(Of Unique.DTO.Table.Switch.DTOBasic) = DAODataCommand.CommonQuery(Of Unique.DTO.Table.Switch.DTOBasic).List(False)
        p_modelState.HashTable(Common.Schema.Switch.TblName) = lstSwitches

        'Setting the server revision for the metadata cache...
        p_modelState.HashTable("ServerRevision") = 1

        p_modelState.HashTable("UserSettings") = Framework.User.UserSettingsLoader.LoadAll(m_UserPrivs.UserGUID)
    End Sub

    ''' <summary>
    ''' Warns when exchange rates are getting old: rates are grouped by creation date with the
    ''' latest MadeLive per group, and if any group's MadeLive is at or before the cutoff,
    ''' "ErrorMsg" gets the update message; otherwise it gets an empty string.
    ''' </summary>
    Private Sub Do_ConversionExpirationWarningCheck(ByVal p_modelState As Utilities.ModelState)
        Dim Days_Till_Exp_Warn As Integer = CType(p_modelState.HashTable("Days_Till_Expiration_Warning"), Integer)
        Dim ExpDate As DateTime
        ' Subtracting the warning days gives the cutoff; with 30 days, any rate set last made live
        ' more than 30 days ago is due.
        ExpDate = Now.AddDays(-Days_Till_Exp_Warn) ' add a negative number to subtract from date

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim builder As DAOHelper.DAOCommandBuilder
        builder = New DAOHelper.DAOCommandBuilder(dbHelper)
        builder.AddRawSQLText("SELECT " & Schema.UCE_ExchangeRate.Fields.DateCreated.ToString) 'Date Created
        builder.AddRawSQLText(", MAX(" & Schema.UCE_ExchangeRate.Fields.MadeLive.ToString & ") AS " & Schema.UCE_ExchangeRate.Fields.MadeLive.ToString) 'Date Made Live
        builder.AddRawSQLText(" FROM UCE_ExchangeRate")
        builder.AddRawSQLText(" GROUP BY " & Schema.UCE_ExchangeRate.Fields.DateCreated.ToString)

        Dim ds As DataSet
        Dim strMessage As String = ""
        Using sel As DbCommand = builder.BuildDbCommand(True)
            ds = dbHelper.DB.ExecuteDataSet(sel)

            If ds.Tables(0).Rows.Count > 0 Then
                Dim columnIndex As Integer
                columnIndex = ds.Tables(0).Columns(Schema.UCE_ExchangeRate.Fields.MadeLive.ToString).Ordinal

                ' The loop stops at the first stale group, since one is enough to show the
                ' message.
                For Each Row As DataRow In ds.Tables(0).Rows
                    If CDate(Row(columnIndex)) <= ExpDate Then
                        strMessage = "Exchange Rates need to be updated soon." & vbNewLine & "Go to System Admin>Call Record Setup>Call Pricing Group to update."
                        Exit For
                    End If
                Next
            End If
        End Using

        p_modelState.HashTable.Add("ErrorMsg", strMessage)

    End Sub

    ''' <summary>
    ''' Delegates the start of a portal subscriber insert to the Subscribers DAO with the current
    ''' privileges.
    ''' </summary>
    Private Sub Do_SubscriberInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim sub_ As New Subscribers()
        sub_.DoInsertBeginFromPortal(p_modelState, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' Delegates the portal subscriber insert itself to the Subscribers DAO.
    ''' </summary>
    Private Sub Do_SubscriberInsert(ByVal p_modelState As Utilities.ModelState)
        Dim sub_ As New Subscribers()
        sub_.DoInsertFromPortal(p_modelState, m_UserPrivs)

    End Sub

    ''' <summary>
    ''' Counts subscriber rows whose password and user name both equal the supplied values, both
    ''' bound as parameters, and returns True under "ReturnValue" when at least one matches.
    ''' </summary>
    Private Sub Do_IsSubscriberAuthorized(ByVal p_modelState As Utilities.ModelState)
        Dim strPassword As String
        strPassword = p_modelState.HashTable(SubscriberMain.Fields.Password.ToString).ToString
        Dim strUserName As String = p_modelState.HashTable(SubscriberMain.Fields.User_Name.ToString).ToString

        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper

        Dim daoHelperCommandBuilder As DAOHelper.DAOCommandBuilder
        daoHelperCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)

        daoHelperCommandBuilder.AddRawSQLText("SELECT COUNT(*) FROM SubscriberMain WHERE ")
        daoHelperCommandBuilder.AddSQLExpression(SubscriberMain.Fields.Password.ToString, "=", strPassword, DbType.String)
        daoHelperCommandBuilder.AddRawSQLText(" AND ")
        daoHelperCommandBuilder.AddSQLExpression(SubscriberMain.Fields.User_Name.ToString, "=", strUserName, DbType.String)
        Dim numberOfRows As Integer = 0

        Using sqlExecutor As DbCommand = daoHelperCommandBuilder.BuildDbCommand(True)
            numberOfRows = CInt(dbHelper.DB.ExecuteScalar(sqlExecutor))
        End Using

        p_modelState.HashTable.Add("ReturnValue", numberOfRows > 0)
    End Sub

    ''' <summary>
    ''' Each of the five subscriber register and text handlers here throws InvalidOperationException
    ''' unconditionally, so their action keys fail for the caller.
    ''' </summary>
    Private Sub Do_GetSubscriberOfficialText(ByVal p_modelState As Utilities.ModelState)
        Throw New InvalidOperationException()
    End Sub
    Private Sub Do_GetSubscriberUnOfficialText(ByVal p_modelState As Utilities.ModelState)
        Throw New InvalidOperationException()
    End Sub
    Private Sub Do_IsSubscriberUnOfficialRegister(ByVal p_modelState As Utilities.ModelState)
        Throw New InvalidOperationException()
    End Sub
    Private Sub Do_IsSubscriberOfficialRegister(ByVal p_modelState As Utilities.ModelState)
        Throw New InvalidOperationException()
    End Sub

    Private Sub Do_IsSubscriberRegisterEnabled(ByVal p_modelState As Utilities.ModelState)
        Throw New InvalidOperationException()
    End Sub

    ''' <summary>
    ''' Looks up subscriber billing view rows by e-mail address and password; "ReturnValue" is the
    ''' string "True" or "False", and "DataSet" is added only when a row matches.
    ''' </summary>
    Private Sub Do_GetSPUserByEmailAddress(ByVal p_modelState As Utilities.ModelState)
        ' Check to see if login is valid
        'Create our helper and DbDataAdapter to get us what we need.
        Dim sqlDataAdapter As DbDataAdapter
        Dim dbHelper As DAOHelper
        dbHelper = New DAOHelper
        Dim schView As New View.SubscriberBillingAccountView
        Dim emailSql As String
        emailSql = schView.Fn(View.SubscriberBillingAccountView.Fields.Email_Address)
        Dim passwordSql As String
        passwordSql = schView.Fn(View.SubscriberBillingAccountView.Fields.Password)
        Dim ds As New DataSet
        sqlDataAdapter = dbHelper.GetAdapterWithCommandBuilder()
        Dim strEmailAddress As String = p_modelState.HashTable(SubscriberMain.Fields.Email_Address.ToString).ToString
        Dim strPassword As String = p_modelState.HashTable(SubscriberMain.Fields.Password.ToString).ToString

        Dim dbConn As DbConnection
        dbConn = dbHelper.DB.CreateConnection()
        Dim daoHelperCommandBuilder As DAOHelper.DAOCommandBuilder
        daoHelperCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
        daoHelperCommandBuilder.AddRawSQLText("SELECT * From " & schView.ViewName)
        daoHelperCommandBuilder.AddRawSQLText(" WHERE ")
        daoHelperCommandBuilder.AddSQLExpression(emailSql, "=", strEmailAddress, DbType.String)
        daoHelperCommandBuilder.AddRawSQLText(" AND ")
        daoHelperCommandBuilder.AddSQLExpression(passwordSql, "=", strPassword, DbType.String)
        sqlDataAdapter.SelectCommand = daoHelperCommandBuilder.BuildDbCommand(True)
        sqlDataAdapter.SelectCommand.Connection = dbConn
        sqlDataAdapter.Fill(ds)

        ds.Tables(0).TableName = schView.ViewName
        If ds.Tables(0).Rows.Count > 0 Then
            p_modelState.HashTable.Add("ReturnValue", "True")
            p_modelState.HashTable.Add("DataSet", ds)
        Else
            p_modelState.HashTable.Add("ReturnValue", "False")

        End If
    End Sub
    ''' <summary>
    ''' Looks up SubscriberMain rows by password and user name; on a match the table goes under
    ''' "DataTable" and "ReturnValue" is True, otherwise only "ReturnValue" is set, to False.
    ''' </summary>
    Private Sub Do_GetSubscriberGetPassword(ByVal p_modelState As Utilities.ModelState)
        Dim schSub As SubscriberMain
        Dim dt As DataTable
        schSub = New SubscriberMain
        dt = New DataTable

        Dim strPword As String
        strPword = p_modelState.HashTable(SubscriberMain.Fields.Password.ToString).ToString
        Dim pwdSearch As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        pwdSearch.AddItemToSearch(New Utilities.Search.Item(schSub.Fn(SubscriberMain.Fields.Password), "=", strPword, DbType.String))
        pwdSearch.AddItemToSearch(New Utilities.Search.Item(schSub.Fn(SubscriberMain.Fields.User_Name), "=", p_modelState.HashTable(SubscriberMain.Fields.User_Name.ToString).ToString, DbType.String))

        dt = DoSelectWithoutDisplay(schSub.TableName, pwdSearch, True, Nothing, 0, "*")

        If dt.Rows.Count > 0 Then
            p_modelState.HashTable("DataTable") = dt
            p_modelState.HashTable("ReturnValue") = True
        Else
            p_modelState.HashTable("ReturnValue") = False
        End If
    End Sub

    ''' <summary>
    ''' Returns every row of the Version table as a DataSet.
    ''' </summary>
    Private Sub Do_GetDatabaseVersion(ByVal modState As ModelState)
        Dim dbHelper As New DAOHelper
        Dim daoCmd As DAOHelper.DAOCommandBuilder
        daoCmd = New DAOHelper.DAOCommandBuilder(dbHelper)
        daoCmd.AddRawSQLText("Select * FROM " & Common.Schema.Version.TblName)

        Dim dbCmd As DbCommand = daoCmd.BuildDbCommand(True)

        Dim dsVersion As New DataSet
        dsVersion = dbHelper.DB.ExecuteDataSet(dbCmd)

        modState.HashTable.Add("DataSet", dsVersion)
    End Sub

    ''' <summary>
    ''' Returns two tables for the billing account in "BACGUID": its account folder associations and
    ''' its billed-history folder associations ordered by folder name, descending.
    ''' </summary>
    Private Sub Do_GetBillStatementFolders1(ByVal p_modelState As Utilities.ModelState)
        Dim BAGuid As Guid
        BAGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("BACGUID"))

        Dim ds As New DataSet
        Dim schBillAcctFolderAssoc As New BillingAccountFolderAssoc
        Dim schBillHistFolderAssoc As New BilledHistoryFolderAssoc
        'Do a select statement on the dependency table...
        Dim hsColName As String = schBillHistFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.Folder_Name)
        Dim dt As DataTable
        dt = DoSelectWithoutDisplay(schBillAcctFolderAssoc.TableName, New Utilities.Search.Item(schBillAcctFolderAssoc.Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID), "=", BAGuid, DbType.Guid), False, Nothing, 0, "*")
        ds.Tables.Add(dt)
        dt = DoSelectWithoutDisplay(schBillHistFolderAssoc.TableName, New Utilities.Search.Item(schBillHistFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID), "=", BAGuid, DbType.Guid), False, " ORDER BY " & hsColName & " DESC ", 0, "*")
        ds.Tables.Add(dt)
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns billed history rows with account number and their period and account folder names,
    ''' filtered by the caller's "SearchGroup" and ordered by account number.
    ''' </summary>
    Private Sub Do_GetBillStatementFolders(ByVal p_modelState As Utilities.ModelState)
        Dim schBA As New Common.Schema.BillingAccount
        Dim schBHist As New BilledHistory
        Dim schBillAcctFolderAssoc As New BillingAccountFolderAssoc
        Dim schBillHistFolderAssoc As New BilledHistoryFolderAssoc
        Dim dsBillAcctHistFolder As New DataSet
        Dim dbaHelper As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim builderHelper As ICommandBuilder = CType(dbaHelper, IBuilderProvider).CreateCommandBuilder()
        Dim searchGroup As Utilities.Search.Group = CType(p_modelState.HashTable("SearchGroup"), Utilities.Search.Group)
        ' Without a search group an empty DataSet is returned and no query runs.
        If searchGroup Is Nothing Then
            p_modelState.HashTable.Add("DataSet", dsBillAcctHistFolder)
            Exit Sub
        End If

        Dim fieldList As New List(Of DAODataCommand.ISelectField)
        fieldList.Add(DAODataCommand.SelectField.CreateMatching(schBA.Fn(Common.Schema.BillingAccount.Fields.Account_Number, True)))
        fieldList.Add(DAODataCommand.SelectField.CreateMatching(schBHist.Fn(BilledHistory.Fields.GUID, True)))
        fieldList.Add(DAODataCommand.SelectField.CreateMatching(schBHist.Fn(BilledHistory.Fields.BillingAccountGUID, True)))
        fieldList.Add(DAODataCommand.SelectField.Create(schBillHistFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.Folder_Name, True), "Period_Folder"))
        fieldList.Add(DAODataCommand.SelectField.Create(schBillAcctFolderAssoc.Fn(BillingAccountFolderAssoc.Fields.Folder_Name, True), "Account_Folder"))
        builderHelper.AddSelectClauseWithFieldList(fieldList, False)

        builderHelper.AddFromClause()
        ' The first join carries the base table; the later joins pass False so they only append
        ' their join clause to it.
        builderHelper.AddInnerJoin(schBHist.TableName, schBHist.Fn(BilledHistory.Fields.BillingAccountGUID), schBA.TableName, schBA.Fn(Common.Schema.BillingAccount.Fields.GUID), True, Nothing, False)
        builderHelper.AddInnerJoin(schBHist.TableName, schBHist.Fn(BilledHistory.Fields.GUID), schBillHistFolderAssoc.TableName, schBillHistFolderAssoc.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID), False, Nothing, False)
        builderHelper.AddInnerJoin(schBHist.TableName, schBHist.Fn(BilledHistory.Fields.BillingAccountGUID), schBillAcctFolderAssoc.TableName, schBillAcctFolderAssoc.Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID), False, Nothing, False)
        builderHelper.AddWhereClauseFromSearchGroup(searchGroup, True)
        builderHelper.AddRawSQLText(" ORDER BY " & schBA.Fn(Common.Schema.BillingAccount.Fields.Account_Number, True))
        Using sqlCmd As DbCommand = builderHelper.BuildDbCommand(True)
            dsBillAcctHistFolder = dbaHelper.FillManager.FillDataSet(sqlCmd, schBHist.TableName, False, False)
            ' The whole HashTable is cleared before the result is added, so every other key the
            ' caller passed in is gone afterwards.
            p_modelState.HashTable.Clear()
            p_modelState.HashTable.Add("DataSet", dsBillAcctHistFolder)
        End Using
    End Sub

    ''' <summary>
    ''' Returns the version of the assembly that contains this class, as text.
    ''' </summary>
    Private Sub Do_GetVersion(ByVal modState As ModelState)
        Dim modVersion As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        modState.HashTable.Add("ReturnValue", modVersion)
    End Sub

    ''' <summary>
    ''' Tests the database by filling only the schema of "User_Activity_Log"; no rows are read, and
    ''' a connection failure surfaces as an exception from the fill.
    ''' </summary>
    Private Sub Do_TestDBConnection(ByVal p_modelState As Utilities.ModelState)
        Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim dt As DataTable = daoManager.FillManager.FillSchema("User_Activity_Log", True)
        Dim ds As DataSet = New DataSet
        ds.Tables.Add(dt)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Returns the highest version number as a one-row DataSet.
    ''' </summary>
    Private Sub Do_Version_List(ByVal p_modelState As Utilities.ModelState)
        Dim dbHelper As New DAOHelper
        Dim ds As New DataSet
        Dim dbCmd As DbCommand = GetVersionCommand(dbHelper)
        ds = dbHelper.DB.ExecuteDataSet(dbCmd)
        p_modelState.HashTable("DataSet") = ds
    End Sub
    ''' <summary>
    ''' With MAX, an empty Version table still yields one row, holding NULL.
    ''' </summary>
    Private Function GetVersionCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim schVer As New Common.Schema.Version
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText("MAX(")
        builder.AddRawSQLText(schVer.Fn(Common.Schema.Version.Fields.Version_Number))
        builder.AddRawSQLText(") AS " & schVer.Fn(Common.Schema.Version.Fields.Version_Number))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(schVer.TableName)
        Return builder.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' Returns every attachment file type row as a DataSet.
    ''' </summary>
    Private Sub GetAttachFileTypes(ByVal p_modelState As Utilities.ModelState)
        Dim dbHelper As New DAOHelper
        Dim schAttachFileType As New Schema.AttachFileType
        Dim daoHelperCommandBuilder As DAOHelper.DAOCommandBuilder
        daoHelperCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
        daoHelperCommandBuilder.AddRawSQLText("Select * ")
        daoHelperCommandBuilder.AddRawSQLText(" FROM " & schAttachFileType.TableName)

        Dim dbCmd As DbCommand = daoHelperCommandBuilder.BuildDbCommand(True)
        Dim ds As New DataSet
        ds = dbHelper.DB.ExecuteDataSet(dbCmd)
        p_modelState.HashTable.Add("DataSet", ds)

    End Sub
    ''' <summary>
    ''' Returns the admin form layout rows whose FormLayoutKey equals the value the caller passed
    ''' under that field's name.
    ''' </summary>
    Private Sub DoLoadAdminFormLayout(ByVal p_modelState As Utilities.ModelState)
        Dim schFormLayout As New FormLayoutAdmin

        Dim FormName As String = schFormLayout.Fn(Common.Schema.FormLayoutAdmin.Fields.FormLayoutKey)
        Dim formNameValue As String = p_modelState.HashTable(FormName).ToString()

        Dim dbaHelper As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim builderHelper As ICommandBuilder = CType(dbaHelper, IBuilderProvider).CreateCommandBuilder()
        builderHelper.AddSelectAllFromTable(schFormLayout.TableName)
        builderHelper.AddWhereClause()
        builderHelper.AddSQLExpression(FormName, "=", formNameValue, DbType.String)
        Using sqlCmd As DbCommand = builderHelper.BuildDbCommand(True)
            Dim dsFormResults As DataSet = dbaHelper.FillManager.FillDataSet(sqlCmd, schFormLayout.TableName, False, False)
            p_modelState.HashTable("DataSet") = dsFormResults
        End Using
    End Sub
    ''' <summary>
    ''' Returns shared form layout rows for a layout key and version, ordered by the Data column; a
    ''' missing or non-numeric version counts as 0.
    ''' </summary>
    Private Sub DoLoadSharedFormLayout(ByVal p_modelState As Utilities.ModelState)
        Dim schFormLayout As New FormLayoutShared

        Dim FormName As String = schFormLayout.Fn(Common.Schema.FormLayoutShared.Fields.FormLayoutKey)
        Dim formNameValue As String = p_modelState.HashTable(FormName).ToString()

        Dim FormTabIndexName As String = schFormLayout.Fn(Common.Schema.FormLayoutShared.Fields.Version)
        Dim FormTabIndexValue As Integer = ConvHelper.TryInteger(p_modelState.HashTable(FormTabIndexName), 0)

        Dim dbaHelper As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim builderHelper As ICommandBuilder = CType(dbaHelper, IBuilderProvider).CreateCommandBuilder()
        builderHelper.AddSelectAllFromTable(schFormLayout.TableName)
        builderHelper.AddWhereClause()
        builderHelper.AddSQLExpression(FormName, "=", formNameValue, DbType.String)
        builderHelper.AddAndClause()
        builderHelper.AddSQLExpression(FormTabIndexName, "=", FormTabIndexValue, DbType.Int32)
        builderHelper.AddOrderByClause()
        builderHelper.AddRawSQLText(schFormLayout.Fn(Common.Schema.FormLayoutShared.Fields.Data))
        Using sqlCmd As DbCommand = builderHelper.BuildDbCommand(True)
            Dim dsFormResults As DataSet = dbaHelper.FillManager.FillDataSet(sqlCmd, schFormLayout.TableName, False, False)
            p_modelState.HashTable("DataSet") = dsFormResults
        End Using
    End Sub

    ''' <summary>
    ''' Flags "RequireSystemInit" for a system administrator on a machine with Solr when the first
    ''' Version row still asks for initialisation; when that row says False, the shared skip flag is
    ''' set and later logins skip the check.
    ''' </summary>
    Private Sub DoSystemInit(ByVal p_modelState As Utilities.ModelState)
        If m_skipSystemInitCheck = False _
            AndAlso m_UserPrivs.IsSystemAdministrator AndAlso SolrUtility.SolrExistsOnMachine(False) _
         Then
            Dim schVersion As New Common.Schema.Version
            Dim dtVer As DataTable = DoSelectWithoutDisplay(schVersion.TableName, True, Nothing, 0, "*")
            If dtVer.Rows.Count > 0 Then
                ' TryBoolean defaults to True, so a NULL or unreadable Require_System_Init value
                ' is treated as needing initialisation.
                If ConvHelper.TryBoolean(dtVer.Rows(0).Item(schVersion.Fn(Common.Schema.Version.Fields.Require_System_Init)), True) = True Then
                    p_modelState.HashTable("RequireSystemInit") = True 'flag to system user there is a need to initialize Search Index
                Else
                    'Don't set the flag and skip this check for this user
                    m_skipSystemInitCheck = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Marks initialisation as done by setting Require_System_Init to False on the first Version
    ''' row and saving; the table must have at least one row, and the shared skip flag is not reset
    ''' here.
    ''' </summary>
    Private Sub DoUpdateSystemInitDone(ByVal p_modelState As Utilities.ModelState)
        Dim schVersion As New Common.Schema.Version
        Dim dtVer As DataTable = DoSelectWithoutDisplay(schVersion.TableName, True, Nothing, 0, "*")
        dtVer.Rows(0).Item(schVersion.Fn(Common.Schema.Version.Fields.Require_System_Init)) = False
        DoUpdateWithoutDisplay(dtVer, Nothing)
    End Sub
    ''' <summary>
    ''' Waits on the shared distributed event manager for push events for this request and user.
    ''' </summary>
    Private Sub DoListenForPushEvents(ByVal p_modelState As Utilities.ModelState)
        DistributedEventServerSideManager.SharedInstance.WaitForEvent(p_modelState, m_UserPrivs)
    End Sub
    ''' <summary>
    ''' Releases the push-event listener bound to the request's session GUID.
    ''' </summary>
    Private Sub DoReleasePushEventListener(ByVal p_modelState As Utilities.ModelState)
        DistributedEventServerSideManager.SharedInstance.SessionLogout(p_modelState.SessionGuid)
    End Sub

    ''' <summary>
    ''' Reserves an item for an assignment: an already-assigned directory number ends the call
    ''' silently, a reservation held by a different assignment produces "ErrorMsg" naming the
    ''' holder, and otherwise the assignment's reservation for the same button number is replaced by
    ''' a new row for this item and user.
    ''' </summary>
    Private Sub Do_AddToReserve(ByVal p_modelState As Utilities.ModelState)
        'Create a user reservation record for the given record.
        Dim assignmentGuid As Guid = CType(p_modelState.HashTable("AssignmentGUID"), Guid)
        Dim tableName As String = CStr(p_modelState.HashTable("Table_Name"))
        Dim itemGuid As Guid = CType(p_modelState.HashTable("ItemGUID"), Guid)
        Dim userGuid As Guid = m_UserPrivs.UserGUID
        Dim MethName As String
        MethName = ""

        Try
            'DIRECTORY NUMBER AND EXTENSION NUMBER/DID, AND PORT DETAILS ALWAYS HAVE SEVERAL ENTRIES. SINCE YOU MUST BE ABLE TO RESERVE
            'MULTIPLE PORTS, WE SEARCH A VIEW TO FIND WHETHER THIS NUMBER IS ALREADY ASSIGNED. IF ROWS EXIST, THE NUMBER
            'IS ASSIGNED AND WE EXIT.
            If tableName = "NumberPlanListing" Then
                MethName = "Directory Number"
                Dim dtNumberAssigned As DataTable = GetViewDirectoryNumberAssigned_NumberPlanListingGUID(itemGuid)
                If dtNumberAssigned.Rows.Count > 0 Then
                    Exit Sub
                End If
            ElseIf tableName = "PortDetail" Then
                MethName = "Port"
            End If

            Dim ButNum As Integer

            ' A missing "ButtonNumber" becomes -1, so all button-less reservations of one
            ' assignment share the -1 slot.
            If Not p_modelState.HashTable("ButtonNumber") Is Nothing Then
                ButNum = CType(p_modelState.HashTable("ButtonNumber"), Integer)
            Else
                ButNum = -1
            End If

            Dim dtReserved As DataTable
            dtReserved = GetUserReservedItems_ItemGUID(itemGuid)

            Dim currentRow As DataRow
            Dim rowAssignmentGUID As Guid
            Dim userResItems As UserReservedItems = New UserReservedItems
            If dtReserved.Rows.Count > 0 Then
                For Each currentRow In dtReserved.Rows
                    rowAssignmentGUID = CType(currentRow(userResItems.Fn(UserReservedItems.Fields.AssignmentGUID)), Guid)
                    ' A reservation under the same assignment is not a conflict; for example an
                    ' item held by assignment X blocks assignment Y, while Y re-reserving its own
                    ' item proceeds.
                    If assignmentGuid <> rowAssignmentGUID Then
                        Dim actualUserGUID As Guid = CType(currentRow(userResItems.Fn(UserReservedItems.Fields.UserGUID)), Guid)
                        Dim actualUser As Unique.DTO.Table.UserLookup.DTOBasic = GetUserLookupByGuid(actualUserGUID)

                        ' The holding assignment's type and number or name go into the message
                        ' when it can still be found, otherwise a generic "another assignment"
                        ' text is used.
                        Dim dtRes As DataTable = GetViewAssignmentList_MainGUID(rowAssignmentGUID)
                        If dtRes.Rows.Count > 0 Then
                            Dim rowRes As DataRow = dtRes.Rows(0)
                            Dim schAssignmentList As New Common.Schema.View.AssignmentList

                            Dim orderNumberReserved As String = CStr(rowRes(schAssignmentList.Fn(View.AssignmentList.Fields.Item_Type)))
                            Dim siteNameReserved As String = CStr(rowRes(schAssignmentList.Fn(View.AssignmentList.Fields.Item_Number_or_Name)))
                            p_modelState.HashTable("ErrorMsg") = MethName & " already reserved by " & actualUser.UserName & " on " & orderNumberReserved & ", " & siteNameReserved & "."
                        Else
                            p_modelState.HashTable("ErrorMsg") = MethName & " already reserved by " & actualUser.UserName & " on another assignment."
                        End If
                        Exit Sub
                    End If
                Next
            End If


            ' Deletion is by assignment and button number, not by item, so whatever item
            ' previously filled that button slot is released.
            DeleteUserReservedItems_AssignmentGUID_ButtonNumber(assignmentGuid, ButNum)

            ' The blank select supplies a table with the reservation columns to add the new row
            ' to.
            dtReserved = GetUserReservedItems_Blank()
            currentRow = dtReserved.NewRow
            currentRow(userResItems.Fn(UserReservedItems.Fields.GUID)) = Global.System.Guid.NewGuid
            currentRow(userResItems.Fn(UserReservedItems.Fields.AssignmentGUID)) = assignmentGuid
            currentRow(userResItems.Fn(UserReservedItems.Fields.TableName)) = tableName
            currentRow(userResItems.Fn(UserReservedItems.Fields.ButtonNumber)) = ButNum
            currentRow(userResItems.Fn(UserReservedItems.Fields.ItemGUID)) = itemGuid
            currentRow(userResItems.Fn(UserReservedItems.Fields.UserGUID)) = userGuid
            currentRow(userResItems.Fn(UserReservedItems.Fields.DateTime)) = Now

            dtReserved.Rows.Add(currentRow)
            UpdateUserReservedItemsTable(dtReserved)

        Catch ex As Exception
            Throw New Exception("Error in Do_AddToReserve", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first row of the caller's table whose item has no reservation and returns it under
    ''' "DataRow"; when every row is reserved the key is not set.
    ''' </summary>
    Private Sub Do_CheckReserve(ByVal p_modelState As Utilities.ModelState)
        'Find the first row that has no user reservation.
        Dim tableName As String = CStr(p_modelState.HashTable("Table_Name"))
        Dim dtTable As DataTable
        dtTable = CType(p_modelState.HashTable("DataTable"), DataTable)

        Try
            Dim currentRow As DataRow
            Dim itemGuid As Guid
            Dim resDataTable As DataTable
            Dim schPortDetail As New Schema.PortDetail
            For Each currentRow In dtTable.Rows
                If tableName = "NumberPlanListing" Then

                ElseIf tableName = "PortDetail" Then
                    ' For port details the item GUID comes from the row's GUID column.
                    itemGuid = CType(currentRow.Item(schPortDetail.Fn(Schema.PortDetail.Fields.GUID)), Guid)
                End If

                resDataTable = GetUserReservedItems_ItemGUID(itemGuid)
                If resDataTable.Rows.Count = 0 Then
                    p_modelState.HashTable("DataRow") = currentRow
                    Exit Sub
                End If

            Next
        Catch ex As Exception
            Throw New Exception("Error in Do_CheckReserve", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes reservations for the assignment in "AssignmentGUID", else for the current user when
    ''' "UserGUID" is present, else all reservations; failures are rethrown wrapped.
    ''' </summary>
    Private Sub Do_RemoveFromReserve(ByVal p_modelState As Utilities.ModelState)
        ' Deletes from UserReservedItems where:
        ' AssignmentGUID = 'High Level GUID'
        ' UserGUID = 'GUID'
        ' If both are null, then delete everything (eg. On Logout or Crash)

        Try
            'Try to get AssignmentGuid.
            'if user is transitioning from one place to another we may have AssignmentGuid for site 1, but not for site 2, so we try to get it using UserGuid
            If Not p_modelState.HashTable("AssignmentGUID") Is Nothing Then
                Dim assignmentGuid As Guid = CType(p_modelState.HashTable("AssignmentGUID"), Guid)
                DeleteUserReservedItems_AssignmentGUID(assignmentGuid)
            ElseIf Not p_modelState.HashTable("UserGUID") Is Nothing Then
                ' Only the key's presence matters; the GUID deleted is the logged-in user's from
                ' m_UserPrivs, not the value stored under "UserGUID".
                Dim userGuid As Guid = m_UserPrivs.UserGUID
                DeleteUserReservedItems_UserGUID(userGuid)
            Else
                DeleteUserReservedItems_ALL()
            End If
        Catch ex As Exception
            Throw New Exception("Error in Do_RemoveFromReserve", ex)
        End Try
    End Sub

    ' Object Accessors
    Private Function GetUserLookupByGuid(ByVal userGuid As Guid) As Unique.DTO.Table.UserLookup.DTOBasic
        Using loader As New DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.UserLookup.DTOBasic)
            Dim userItem As Unique.DTO.Table.UserLookup.DTOBasic = loader.TryLoadDataByGuid(userGuid)
            If userItem Is Nothing Then
                userItem = New Unique.DTO.Table.UserLookup.DTOBasic With {.UserName = "(Unknown)"}
            End If
            Return userItem
        End Using

    End Function
    ''' <summary>
    ''' Runs the blank reservation select and returns the first result table.
    ''' </summary>
    Private Function GetUserReservedItems_Blank() As DataTable
        Dim dbHelper As New DAOHelper
        Dim ds As New DataSet
        Dim dbCmd As DbCommand = GetUserReservedItems_BlankCommand(dbHelper)
        ds = dbHelper.DB.ExecuteDataSet(dbCmd)
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Returns every reservation row for one item.
    ''' </summary>
    Private Function GetUserReservedItems_ItemGUID(ByVal itemGUID As Guid) As DataTable
        Dim dbHelper As New DAOHelper
        Dim ds As New DataSet
        Dim dbCmd As DbCommand = GetUserReservedItems_ItemGUIDCommand(dbHelper, itemGUID)
        ds = dbHelper.DB.ExecuteDataSet(dbCmd)
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Returns the assignment list view rows for one assignment GUID.
    ''' </summary>
    Private Function GetViewAssignmentList_MainGUID(ByVal mainGUID As Guid) As DataTable
        Dim dbHelper As New DAOHelper
        Dim ds As New DataSet
        Dim dbCmd As DbCommand = GetViewAssignmentList_MainGUIDCommand(dbHelper, mainGUID)
        ds = dbHelper.DB.ExecuteDataSet(dbCmd)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Returns the directory-number-assigned view rows for one number plan listing; any row means
    ''' the number is assigned.
    ''' </summary>
    Private Function GetViewDirectoryNumberAssigned_NumberPlanListingGUID(ByVal numberPlanListingGUID As Guid) As DataTable
        Dim dbHelper As New DAOHelper
        Dim ds As New DataSet
        Dim dbCmd As DbCommand = GetViewDirectoryNumberAssigned_NumberPlanListingGUIDCommand(dbHelper, numberPlanListingGUID)
        ds = dbHelper.DB.ExecuteDataSet(dbCmd)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Deletes every reservation row; the affected-row count is discarded.
    ''' </summary>
    Private Sub DeleteUserReservedItems_ALL()
        Dim returnValue As Integer

        Dim dbHelper As New DAOHelper
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim dbCmd As DbCommand = DeleteUserReservedItems_ALLCommand(dbHelper)
        returnValue = dbHelper.DB.ExecuteNonQuery(dbCmd)

    End Sub

    ''' <summary>
    ''' Deletes all reservations of one assignment.
    ''' </summary>
    Private Sub DeleteUserReservedItems_AssignmentGUID(ByVal assignmentGUID As Guid)
        Dim returnValue As Integer

        Dim dbHelper As New DAOHelper
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim dbCmd As DbCommand = DeleteUserReservedItems_AssignmentGUIDCommand(dbHelper, assignmentGUID)
        returnValue = dbHelper.DB.ExecuteNonQuery(dbCmd)

    End Sub

    ''' <summary>
    ''' Deletes one assignment's reservation for a single button number.
    ''' </summary>
    Private Sub DeleteUserReservedItems_AssignmentGUID_ButtonNumber(ByVal assignmentGUID As Guid, ByVal buttonNumber As Integer)
        Dim returnValue As Integer

        Dim dbHelper As New DAOHelper
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim dbCmd As DbCommand = DeleteUserReservedItems_AssignmentGUID_ButtonNumberCommand(dbHelper, assignmentGUID, buttonNumber)
        returnValue = dbHelper.DB.ExecuteNonQuery(dbCmd)

    End Sub

    ''' <summary>
    ''' Deletes all reservations held by one user.
    ''' </summary>
    Private Sub DeleteUserReservedItems_UserGUID(ByVal userGUID As Guid)
        Dim returnValue As Integer

        Dim dbHelper As New DAOHelper
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim dbCmd As DbCommand = DeleteUserReservedItems_UserGUIDCommand(dbHelper, userGUID)
        returnValue = dbHelper.DB.ExecuteNonQuery(dbCmd)

    End Sub

    ''' <summary>
    ''' Saves added reservation rows through a data adapter whose command builder derives the insert
    ''' command from the blank reservation select; a negative row count raises a UniqueException
    ''' naming the table.
    ''' </summary>
    Private Function UpdateUserReservedItemsTable(ByVal dtUserReservedItems As DataTable) As Boolean
        Dim updateInt As Integer
        Dim dbHelper As New DAOHelper
        Dim dataAdapter As DbDataAdapter
        Dim dbConn As DbConnection = dbHelper.DB.CreateConnection()
        Dim dbCmd As DbCommand = GetUserReservedItems_BlankCommand(dbHelper)
        dataAdapter = dbHelper.GetAdapterWithCommandBuilder()
        dataAdapter.SelectCommand = dbCmd
        dataAdapter.SelectCommand.Connection = dbConn
        updateInt = dataAdapter.Update(dtUserReservedItems)
        If updateInt >= 0 Then
            Return True
        Else
            Throw New UniqueException("Update failed to table: " & dtUserReservedItems.TableName & ". Contact Examplesoft!")
        End If

    End Function

    ' SQL for retrieval
    Private Function GetUserReservedItems_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim schUserReservedItems As New UserReservedItems
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * From " & schUserReservedItems.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schUserReservedItems.Fn(UserReservedItems.Fields.GUID), "=", Global.System.Guid.Empty, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' Select of all reservation columns for one item GUID.
    ''' </summary>
    Private Function GetUserReservedItems_ItemGUIDCommand(ByVal doHelper As DAOHelper, ByVal itemGUID As Guid) As DbCommand
        Dim schUserReservedItems As New UserReservedItems
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * From " & schUserReservedItems.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schUserReservedItems.Fn(UserReservedItems.Fields.ItemGUID), "=", itemGUID, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' Select from the assignment list view by the view's GUID field.
    ''' </summary>
    Private Function GetViewAssignmentList_MainGUIDCommand(ByVal doHelper As DAOHelper, ByVal mainGUID As Guid) As DbCommand
        Dim schAssignmentList As New Common.Schema.View.AssignmentList
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * From " & schAssignmentList.ViewName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schAssignmentList.Fn(View.AssignmentList.Fields.GUID), "=", mainGUID, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' The filter column name comes from the NumberPlanListing schema's GUID field, so the view
    ''' must expose a column with that name.
    ''' </summary>
    Private Function GetViewDirectoryNumberAssigned_NumberPlanListingGUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanListingGUID As Guid) As DbCommand
        Dim schAssignmentList As New Common.Schema.View.DirectoryNumberAssigned
        Dim schNumberPlanListing As New Common.Schema.NumberPlanListing
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * From " & schAssignmentList.ViewName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.GUID), "=", numberPlanListingGUID, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function

    ' SQL for Updating

    Private Function DeleteUserReservedItems_ALLCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim schUserReservedItems As New UserReservedItems
        builder.AddRawSQLText("DELETE FROM " & schUserReservedItems.TableName)
        Return builder.BuildDbCommand(True)
    End Function
    Private Function DeleteUserReservedItems_AssignmentGUIDCommand(ByVal doHelper As DAOHelper, ByVal assignmentGUID As Guid) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim schUserReservedItems As New UserReservedItems
        builder.AddRawSQLText("DELETE FROM " & schUserReservedItems.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schUserReservedItems.Fn(UserReservedItems.Fields.AssignmentGUID), "=", assignmentGUID, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' Matches both the assignment and the button number, so other buttons of the same assignment
    ''' keep their reservations.
    ''' </summary>
    Private Function DeleteUserReservedItems_AssignmentGUID_ButtonNumberCommand(ByVal doHelper As DAOHelper, ByVal assignmentGUID As Guid, ByVal buttonNumber As Integer) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim schUserReservedItems As New UserReservedItems
        builder.AddRawSQLText("DELETE FROM " & schUserReservedItems.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schUserReservedItems.Fn(UserReservedItems.Fields.AssignmentGUID), "=", assignmentGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(schUserReservedItems.Fn(UserReservedItems.Fields.ButtonNumber), "=", buttonNumber, DbType.Int32)
        builder.AddRawSQLText(" )")
        Return builder.BuildDbCommand(True)
    End Function
    ''' <summary>
    ''' Matches on the user GUID only, across all assignments.
    ''' </summary>
    Private Function DeleteUserReservedItems_UserGUIDCommand(ByVal doHelper As DAOHelper, ByVal userGUID As Guid) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim schUserReservedItems As New UserReservedItems
        builder.AddRawSQLText("DELETE FROM " & schUserReservedItems.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(schUserReservedItems.Fn(UserReservedItems.Fields.UserGUID), "=", userGUID, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function

End Class
