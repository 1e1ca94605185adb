' Runs application startup behind a splash screen and returns the main menu form, or Nothing when
' startup stops early. Online startup checks the connection, then loads system settings, verifies
' the database version, loads privileges and metadata, and finally calls FinishStartup.
' FinishStartup asks the user to accept a warning before building the main form. Offline startup
' runs only FinishStartup. Each server request is a ModelState passed to WinController, with
' results read back from its HashTable into ApplicationData; later steps read those values, so the
' call order matters.
Imports System.Threading

Imports Unique.CAIRS.Common

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.Def
Imports Unique.CAIRS.UICore
Imports Unique.CAIRS.UI.Utilities
Imports Unique.CUtil
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.SystemSetting.Data
Imports System.Collections.Generic
Imports Microsoft.SqlServer.MessageBox

Public Class StartupManager


    Private m_webServiceCredentials As Net.ICredentials

    ''' <summary>
    ''' Launch sets this to Nothing in its Finally block, so SetStatusMessage and
    ''' splashScreen.FormReference are only usable while PerformStartup is running.
    ''' </summary>
    Private splashScreen As FrmSplash.ISplashScreenManager = New FrmSplash()

    ''' <summary>
    ''' Assigned only in FinishStartup. It stays Nothing when a check stops startup or the warning
    ''' is declined, and Launch returns that Nothing to its caller.
    ''' </summary>
    Private m_frmMain As FrmMenu

    ''' <summary>
    ''' The entry point.  
    ''' Start by displaying the splash screen.
    ''' </summary>
    Public Function Launch() As FrmMenu
        ' Start with DipSplash form and status image
        splashScreen.Show()
        ' The splash screen is closed even if startup throws; the error is shown. When startup stops
        ' early, m_frmMain is still Nothing and the caller receives Nothing.
        Try
            PerformStartup()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        Finally
            splashScreen.Close()
            splashScreen = Nothing
        End Try

        Return m_frmMain
    End Function

    ' Perform Main startup processes
    Private Sub PerformStartup()
        ' Offline mode skips the connection, settings, version and privilege steps, so
        ' ApplicationData is not filled by this class before the main form opens.
        If Main.WorkOffline Then
            RunOffline()
        Else
            Dim connCheck As New ConnectionCheck(AddressOf SetStatusMessage)
            ' When the connection check fails, none of the steps below run and Launch returns
            ' Nothing.
            If connCheck.Check(ConnectionCheck.ChangeConnectionOption.IfNeeded) Then
                If Not LoginWeb.WebServiceCredentials Is Nothing Then
                    m_webServiceCredentials = LoginWeb.WebServiceCredentials
                End If

                SetStatusMessage("Loading System Settings...")
                ' Settings are loaded first; this call also sets the chunk size and the web
                ' service timeout from the values just loaded.
                LoadAllSystemSettings()

                SetStatusMessage("Checking database version...")
                ' A failed version check ends startup without calling Application.Exit, which
                ' differs from the privilege failure below.
                If Not CheckDatabaseVersion() Then
                    Exit Sub
                End If

                SetStatusMessage("Loading Privileges...")
                ' LoadPrivileges also returns False after a DatabaseUpdateException, because that
                ' Catch has no Return and a Boolean function defaults to False.
                If Not LoadPrivileges() Then
                    Application.Exit()
                    Exit Sub
                End If

                ' Menu metadata loads synchronously here. Schema and translation metadata are sent
                ' asynchronously and are applied in callbacks, which can complete after the main
                ' form is shown.
                LoadMenuMetadata()

                LoadSchemaMetadata()

                LoadTranslationMetadata()

                ' Reads ApplicationData.Privileges, so it must stay after LoadPrivileges.
                DisableUnfinishedFeaturesIfSafeMode()
                SetDebugModeSetting()

                Dim ps = New ControlUtilities.StoragePublic.PersonalStorageFile
                ps.UpdateOrNotTheVersionTextFile()

                SetStatusMessage("Checking Complete...")


                ' FinishStartup can return without creating the main form if the warning is
                ' declined. The admin checks and startup events below are skipped in that case.
                FinishStartup()
                ' The admin checks, startup events and upload resume all need the main form to
                ' exist, so they are skipped when it was not created.
                If m_frmMain Is Nothing Then
                    Exit Sub
                End If

                If Not ApplicationData.Privileges Is Nothing Then
                    If ApplicationData.Privileges.IsSystemAdministrator Then
                        ChecksToDoWhenSystemAdmin()
                    End If
                End If


                SystemEventsManager.DoInvokeStartup(True)

                ' Check existence of the Bill Distribution folder and resume if upload stopped abnormally.
                Dim billDistributionFolderPath As String = StringManip.ObjectToCStr(LoadStandard.GetString("Bill Distribution Folder Path from LORVEBEX"))
                ' Interrupted uploads are resumed only when the folder setting has a non-empty
                ' value.
                If Not String.IsNullOrEmpty(billDistributionFolderPath) Then
                    CoreClientUploadManager.ResumeUploadAtStartupIfNeeded(Nothing)
                End If

            End If

        End If
    End Sub


    ''' <summary>
    ''' In safe mode this requires ApplicationData.Privileges and its CoreUser to be set already.
    ''' </summary>
    Private Shared Sub DisableUnfinishedFeaturesIfSafeMode()
        If Main.SafeMode Then
            ApplicationData.Privileges.CoreUser.BetaFeatures.DisableAllFeatures()
        End If
    End Sub


    ''' <summary>
    ''' Requests all settings with Security_Logout set to True. LoadClient then builds the
    ''' SettingManager from the same ModelState, and user settings are read from its "UserSettings"
    ''' entry. Being Public Shared, it can be called again to refresh the settings, chunk size and
    ''' timeout.
    ''' </summary>
    Public Shared Sub LoadAllSystemSettings()

        Dim msLoadAllSettings As New ModelState("Maintenance.GetAllSystemSettings")
        msLoadAllSettings.HashTable("Security_Logout") = True
        WinController.TransferControlNoUI(msLoadAllSettings)
        Dim allSystemSettings As Model.SettingManager = LoadClient.LoadSystemSettings(msLoadAllSettings)
        ApplicationData.Settings = allSystemSettings
        ApplicationData.UserSettings = CType(msLoadAllSettings.HashTable("UserSettings"), Unique.Framework.User.UserSettingsModel)

        InitializeChunkerSize()


        Unique.CAIRS.ClientFacade.ClientFacadeController.UpdateWebServiceClientTimeout()

    End Sub

    Private Shared Sub InitializeChunkerSize()
        ' The value is Nothing when the setting is absent, which selects the fixed default below.
        Dim maxRequestLength As Integer? = LoadStandard.GetInteger("maxRequestLength")

        If maxRequestLength.HasValue Then
            ' Keeps each chunk 100 below the configured request limit; for example, a
            ' maxRequestLength of 8192 gives a ChunkSize of 8092.
            Chunker.ChunkSize = maxRequestLength.Value - 100
        Else
            'this is the default
            Chunker.ChunkSize = 3996
        End If

    End Sub

    Private Sub RunOffline()
        'run from FinishStartup 
        FinishStartup()
    End Sub


    ''' <summary>
    ''' Returns True only when the first cell of the first returned row equals
    ''' Schema.Version.VersionNumber, or when the user picks Continue in debug mode. On a failed
    ''' request or a mismatch, it first tries an automatic update and returns False if one was
    ''' started. Otherwise it offers a list of recovery options.
    ''' </summary>
    Private Function CheckDatabaseVersion() As Boolean

        Dim BadVersion As Boolean = False
        Dim errorMessage As String = String.Empty
        Dim mstate As New ModelState("Maintenance.VersionList")
        If Not WinController.TransferControl(mstate, splashScreen.FormReference, True) Then
            BadVersion = True
            errorMessage = "An error occurred while attempting to get the cairs.net software version from the server."

        Else
            Dim ds As DataSet = mstate.HashTable("DataSet"), DrRow As DataRow
            Dim versionDatabase As String
            ' Assumes the returned DataSet has at least one table with at least one row.
            DrRow = ds.Tables(0).Rows(0)
            versionDatabase = CStr(DrRow.Item(0))
            ' This is an exact string comparison, so "2.1" and "2.1.0" count as a mismatch.
            If versionDatabase <> Schema.Version.VersionNumber Then
                BadVersion = True
                errorMessage = "The version of cairs.net and the database do not match." & ControlChars.CrLf & _
                    "The database version is " & versionDatabase & " and " & _
                    "the client version is " & Schema.Version.VersionNumber & "." & _
                    "  The cairs.net client or database must be updated before you can start cairs.net."
            End If
        End If

        If Not BadVersion Then
            Return True
        End If

        If DownloadNewSoftwareUpdate(True) Then
            Return False
        End If
        Using frmoptions = New FrmOptionSet

            Dim options As New List(Of String)
            ' The Continue option is offered only in debug mode.
            If Main.DebugMode = True Then
                options.Add("Continue (The system may be unstable - debug mode only)")
            End If
            ' The update option appears when Check_For_Software_Updates is False or missing, and
            ' is hidden when it is True.
            Dim turnOffUpdate As Boolean = LoadStandard.GetBoolean("Check_For_Software_Updates", False)
            If Not turnOffUpdate Then
                options.Add("Update software from the cairs.net update server (Recommended)")
            End If
            options.Add("Close cairs.net")
            options.Add("Change Connection (Not recommended unless the connection to the system is wrong)")
            frmoptions.Text = "Startup failure resolution options"
            frmoptions.Description = errorMessage
            Dim selected As String = frmoptions.ShowSelectOption(splashScreen.FormReference, options.ToArray)
            ' Each case matches the option text exactly, so these labels must stay identical to
            ' the strings added above. Update and Close both fall through to Return False, which
            ' stops startup.
            Select Case selected
                Case "Continue (The system may be unstable - debug mode only)"
                    Return True

                Case "Update software from the cairs.net update server (Recommended)"
                    DownloadNewSoftwareUpdate(False)

                Case "Close cairs.net"

                Case "Change Connection (Not recommended unless the connection to the system is wrong)"
                    Dim connCheck As New ConnectionCheck
                    ' Shows the connection dialog unconditionally and still returns False, so
                    ' startup ends after the change.
                    connCheck.Check(ConnectionCheck.ChangeConnectionOption.Always)
                    Return False

            End Select
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Returns the update manager's result. When it throws, a warning is shown and the function
    ''' returns the Boolean default, False.
    ''' </summary>
    Public Function DownloadNewSoftwareUpdate(ByVal runningAtStartup As Boolean) As Boolean
        Try
            Return UICore.ClientUpdate.SoftwareUpdateManager.DownloadUpdateIfNeeded(runningAtStartup)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New UniqueException("An error occurred in the software update manager", ex), ExceptionMessageBoxSymbol.Warning, "")
        End Try
    End Function

    Private Function LoadPrivileges() As Boolean
        Dim mstate As New ModelState("Maintenance.UserLogin")
        Try
            WinController.TransferControlNoUI(mstate)
            ' Privileges and both customization tables come from the same login response. The
            ' tables are looked up by the names that the Schema classes report.
            ApplicationData.Privileges = CType(mstate.HashTable("Privileges"), Privileges)
            ApplicationData.MenuCustomization = CType(mstate.HashTable("DataSet"), DataSet).Tables(New Schema.MenuCustomization().TableName)

            ApplicationData.ActionCustomization = CType(mstate.HashTable("DataSet"), DataSet).Tables(New Schema.ActionCustomization().TableName)

            ' The flag is only ever set to True here, never cleared, so a previous True value is
            ' kept.
            If mstate.HashTable.Contains("RequireSystemInit") AndAlso CBool(mstate.HashTable("RequireSystemInit")) Then
                ApplicationData.RequireSystemInit = True
            End If
            Return True
        Catch e As UniqueException
            DisplayMessage.Show("Login failed for the current user.  Please contact your cairs.net administrator." & ControlChars.CrLf & ControlChars.CrLf & _
                  "This application will now close.", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        Catch ex As Unique.CAIRS.Common.Exceptions.DatabaseUpdateException
            DisplayMessage.Show(ex.Message)
        Catch ex As Exception
            DisplayMessage.Show("Failed to login to the system. " & ex.ToString)
            Return False
        End Try
    End Function


    Private Sub LoadMenuMetadata()
        ' Menu metadata is loaded only when custom reporting is allowed.
        If Not ApplicationData.MetaHelper.AllowCustomReporting Then Return
        LoadMetadata(Unique.Meta.Def.SystemMetadataCategory.Menu, "Loading menu metadata ...")
    End Sub


    Private Sub LoadSchemaMetadata()
        If Not ApplicationData.MetaHelper.AllowCustomReporting Then Return
        ' Schema metadata is requested only when the client uses the web service.
        If Not My.Settings.UseWebService Then Return

        Dim mstate As New ModelState("Maintenance.LoadSchemaMetadata")
        WinController.TransferControlAsync(mstate, AddressOf LoadSchemaMetadataComplete)
    End Sub
    Private Sub LoadSchemaMetadataComplete(ByVal sender As Object, ByVal e As ModelState)
        ' On error, a notification is shown and the existing SchemaCache is left unchanged.
        If e.Exception IsNot Nothing Then
            FrmCoreProgressNotification.ShowForError(New ApplicationException("Failed to load metadata.  Some systems may be unavailable, such as Global Report creation.", e.Exception))
            Return
        End If
        Dim jsonAllSchema As String = e.HashTable("JsonData").ToString

        ' The whole schema cache is replaced with a concurrent dictionary deserialized from the
        ' returned JSON, keyed by string.
        Dim definitionsAllSchema As Collections.Concurrent.ConcurrentDictionary(Of String, Unique.Meta.DBSchema.RootDefinition) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of System.Collections.Concurrent.ConcurrentDictionary(Of String, Unique.Meta.DBSchema.RootDefinition))(jsonAllSchema)
        Unique.Meta.Cache.MetadataCache.Instance.SchemaCache = definitionsAllSchema


    End Sub

    Private Sub LoadTranslationMetadata()
        If Not ApplicationData.MetaHelper.AllowCustomReporting Then Return
        LoadMetadataAsync(SystemMetadataCategory.Translation)

    End Sub

    Private Sub LoadMetadataAsync(p_category As Unique.Meta.Def.SystemMetadataCategory)
        Dim modelMeta As ModelState = GetLoadMetadataModelState(p_category)
        ' This runs before the request is sent, so it applies the outgoing state, which so far
        ' holds only MetadataCategory. AfterLoadMetadata later applies the server's list for the
        ' same category.
        SetMetadataByCategory(modelMeta)
        WinController.TransferControlAsync(modelMeta, AddressOf AfterLoadMetadata)

    End Sub

    ''' <summary>
    ''' Shared by the synchronous and asynchronous paths. GlobalCustomReport is notified even when
    ''' the load reported an exception.
    ''' </summary>
    Private Sub AfterLoadMetadata(sender As Object, p_modelState As ModelState)
        SetMetadataByCategory(p_modelState)

        UICore.GlobalCustomReport.MetadataLoaded()
    End Sub

    Private Sub SetMetadataByCategory(modelMeta As ModelState)
        If modelMeta.Exception IsNot Nothing Then
            FrmCoreProgressNotification.ShowForError(New ApplicationException("Failed to load metadata.  Some systems may be unavailable, such as Global Report creation.", modelMeta.Exception))
        Else
            ' The category is read back from the response; if it cannot be converted,
            ' UpdateMetadataCacheByCategory reports the error.
            Dim category As Byte? = ConvHelper.TryByte(modelMeta.HashTable("MetadataCategory"))
            Dim lstMeta As List(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic) = CType(modelMeta.HashTable("DTOList"), List(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic))

            Dim capacity = lstMeta?.Count
            ' With no list, the capacity is 0 and an empty dictionary is applied for the category.
            Dim dictMeta As New Dictionary(Of String, Unique.DTO.Table.SystemMetadataMain.DTOBasic)(capacity.GetValueOrDefault)
            If lstMeta IsNot Nothing Then
                For Each meta As Unique.DTO.Table.SystemMetadataMain.DTOBasic In lstMeta
                    ' Dictionary.Add throws ArgumentException if two entries share a MetadataKey.
                    dictMeta.Add(meta.MetadataKey, meta)
                Next
            End If

            UpdateMetadataCacheByCategory(category, dictMeta)
        End If
    End Sub

    Private Sub UpdateMetadataCacheByCategory(category As Byte?, dictMeta As Dictionary(Of String, Unique.DTO.Table.SystemMetadataMain.DTOBasic))
        If Not category.HasValue Then
            FrmCoreProgressNotification.ShowForError(New ApplicationException("No metadata category found.  Failed to apply metadata."))

        Else
            ' The Byte is compared against the enum values. A category other than Menu or
            ' Translation shows an error and leaves both caches unchanged.
            Select Case category.Value
                Case SystemMetadataCategory.Menu
                    ApplicationData.MetaMenuData = dictMeta

                Case SystemMetadataCategory.Translation
                    ApplicationData.MetaTranslationData = dictMeta

                Case Else
                    FrmCoreProgressNotification.ShowForError(New ApplicationException(String.Format("Unrecognized metadata category.  Failed to apply metadata.  Category = {0}", category.ToString)))

            End Select
        End If
    End Sub

    Private Function GetLoadMetadataModelState(p_category As Unique.Meta.Def.SystemMetadataCategory) As ModelState
        Dim modelMeta As New ModelState("Maintenance.LoadMetadata")
        ' Sent as a Byte, which SetMetadataByCategory reads back through TryByte.
        modelMeta.HashTable("MetadataCategory") = CByte(p_category)
        Return modelMeta

    End Function

    Private Sub LoadMetadata(p_category As Unique.Meta.Def.SystemMetadataCategory, p_loadMessage As String)
        SetStatusMessage(p_loadMessage)

        Dim modelMeta As ModelState = GetLoadMetadataModelState(p_category)

        ' The return value is not checked; AfterLoadMetadata then handles the state just as the
        ' asynchronous callback would.
        WinController.TransferControl(modelMeta)
        AfterLoadMetadata(Nothing, modelMeta)


    End Sub

#Region "Splash Screen"

    Private Sub SetStatusMessage(ByVal message As String)
        splashScreen.SetStatusMessage(message)
    End Sub
#End Region


    Private Sub SetDebugModeSetting()
        Dim tempDebug As Boolean = False
        ' Always writes False, whatever debug state was active before.
        My.Settings.DebugMode = tempDebug
    End Sub

    ''' <summary>
    ''' If the warning is declined, it shows a closing message and returns with m_frmMain still
    ''' Nothing. The ThreadException handler is attached only after the form is shown, so earlier
    ''' errors reach the Catch in Launch instead.
    ''' </summary>
    Private Sub FinishStartup()
        If Not DODWarningOKAY() Then
            DisplayMessage.Show("You need to accept the message to run cairs.net" & ControlChars.CrLf & _
                              ControlChars.CrLf & "Cairs.net will now close.", "Closing cairs.net", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        m_frmMain = New FrmMenu
        m_frmMain.BringToFront()
        If Not m_frmMain.LoadFormPosition Then
            ' Form position settings were not loaded successfully.  Maximize the form.
            m_frmMain.WindowState = FormWindowState.Maximized
        End If
        m_frmMain.ShowForm()

        PreventiveMaintenanceJobNotificationManager.DoCheck()

        AddHandler Application.ThreadException, AddressOf UnhandledExceptionHandler
    End Sub

    Private Function DODWarningOKAY() As Boolean
        Dim Accepted As Boolean = True
        ' The warning is shown unless DisplayWarningMessage is False. Any dialog result other than
        ' OK, including closing the window, counts as declining.
        Dim DisplayWarning As Boolean = LoadStandard.GetBoolean("DisplayWarningMessage", True)
        If DisplayWarning Then
            'Get the Warning Message if any
            Using frm = New SystemWarning()
                frm.ShowDialog()
                If frm.DialogResult <> DialogResult.OK Then Accepted = False
            End Using
        End If

        Return Accepted
    End Function

    ''' <summary>
    ''' Wraps and shows the thread exception, then calls ExitThread to end the UI thread's message
    ''' loop. In debug mode the user can choose No to keep running.
    ''' </summary>
    Private Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Dim strMsg As String = "An Unhandled Exception has occurred in this application and it needs to close."
        Dim ex As New Exception(strMsg, e.Exception)
        DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")

        Dim exitApp As Boolean = True
        If Main.DebugMode = True Then
            Dim res As DialogResult = DisplayMessage.ShowMessage(Nothing, "This message will only appear when DebugMode = True. Would you Like to close this application?", "DEBUG",
                              ExceptionMessageBoxSymbol.Exclamation, ExceptionMessageBoxButtons.YesNo)
            If res = DialogResult.No Then
                exitApp = False
            End If
        End If
        If exitApp Then
            Application.ExitThread()
        End If
    End Sub

    Public ReadOnly Property MainMenuForm() As FrmMenu
        Get
            Return m_frmMain
        End Get
    End Property

    Private Sub ChecksToDoWhenSystemAdmin()
        ' Turning off system notifications skips every admin check below, including the CES
        ' monitoring.
        If Main.TurnOffSystemNotifications Then Return

        Dim useForeignCurrency As Boolean = LoadStandard.GetBoolean("Use_Foreign_Currency", False)
        Dim showExpirationNotification As Boolean = LoadStandard.GetBoolean("Foreign_Currency_Expiration_Warning", False)

        If useForeignCurrency AndAlso showExpirationNotification Then
            ' Nothing is passed through unchanged when the day count setting is missing.
            Dim daysNotification As Integer? = LoadStandard.GetInteger("Days_Till_Expiration_Warning")
            Dim modelExchange As New ModelState("Maintenance.ConversionExpirationWarningCheck")
            modelExchange.HashTable.Add("Days_Till_Expiration_Warning", daysNotification)

            WinController.TransferControl(modelExchange)
            Dim errorMessage As String = CStr(modelExchange.HashTable("ErrorMsg"))

            ' A missing ErrorMsg gives Nothing, which VB compares as equal to "", so no message is
            ' shown.
            If errorMessage <> "" Then
                DisplayMessage.ShowMessage(errorMessage, MsgBoxStyle.Exclamation, Nothing)
            End If
        End If

        Dim modelFailure As New ModelState("Maintenance.FailureNotificationCheck")
        WinController.TransferControl(modelFailure, Nothing, True)
        Dim failureMessage As String = StringManip.ObjectToString(modelFailure.HashTable("ErrorMsg"))
        If failureMessage <> String.Empty Then
            DisplayMessage.ShowMessage(Nothing, failureMessage, "System Failure Notification", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
        End If

        VerifyCESRunning()

    End Sub

    Dim WithEvents m_timCESRecheck As System.Windows.Forms.Timer
    Dim m_lstInitial As New List(Of Unique.DTO.Table.CESMonitor.DTOBasic)
    ''' <summary>
    ''' Snapshots the CES instance list, then starts a timer so the Tick handler can compare
    ''' check-in times after 45 seconds.
    ''' </summary>
    Private Sub VerifyCESRunning()
        Dim mstate As New ModelState("CESMonitor.LIST.CESInstances")

        WinController.TransferControl(mstate)

        m_lstInitial = CType(mstate.HashTable("DTOList"), List(Of Unique.DTO.Table.CESMonitor.DTOBasic))

        m_timCESRecheck = New System.Windows.Forms.Timer
        ' The interval is in milliseconds, so 45000 means a recheck after 45 seconds.
        m_timCESRecheck.Interval = 45000
        m_timCESRecheck.Start()
    End Sub

    Private Sub m_timCESRecheck_Tick(sender As Object, e As EventArgs) Handles m_timCESRecheck.Tick
        ' The timer is stopped and disposed on its first tick, so the comparison runs only once.
        m_timCESRecheck.Stop()
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_timCESRecheck)
        m_timCESRecheck = Nothing

        Try
            Dim mstate As New ModelState("CESMonitor.LIST.CESInstances")

            WinController.TransferControl(mstate)

            Dim hasOutOfDate As Boolean = False
            Dim misCESRunning As Integer = 0
            Dim lstCurrent As List(Of Unique.DTO.Table.CESMonitor.DTOBasic) = CType(mstate.HashTable("DTOList"), List(Of Unique.DTO.Table.CESMonitor.DTOBasic))
            'CHECK WHICH are ONLINE NOW
            For Each cesCurrent As Unique.DTO.Table.CESMonitor.DTOBasic In lstCurrent
                ' Instances are matched by GUID. An instance counts as running only if its
                ' LastCheckInDate moved forward since the snapshot; an unchanged date does not
                ' count, and a missing date is treated as DateTime's default.
                For Each cesInitial In m_lstInitial
                    If cesCurrent.GUID = cesInitial.GUID Then
                        If cesInitial.LastCheckInDate.GetValueOrDefault < cesCurrent.LastCheckInDate.GetValueOrDefault Then
                            misCESRunning += 1

                            ' The version is taken from the initial snapshot, not from the current
                            ' entry.
                            If cesInitial.CESVersion <> Schema.Version.VersionNumber Then
                                hasOutOfDate = True
                            End If
                        End If
                    End If
                Next
            Next


            'start checking all risks
            Dim displayCESMonitor As Boolean = False
            ' Only one warning is shown, in priority order: none running, then more than one, then
            ' a version mismatch. For example, two running instances where one is out of date
            ' produce only the "more than one" message.
            If misCESRunning = 0 Then
                If DisplayMessage.ShowMessage("There are no instances of CES running.  At least one instance of CES must be running to manage automated processes in the cairs.net system.  Would you Like to open the CES Monitor to troubleshoot this problem?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    displayCESMonitor = True
                End If
            ElseIf misCESRunning > 1 Then
                If DisplayMessage.ShowMessage("There are more than one instances of CES running.  Having more than one instance of CES running will cause unforeseen problems with your cairs.net system.  Would you Like to open the CES Monitor to troubleshoot this problem?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    displayCESMonitor = True
                End If
            ElseIf hasOutOfDate Then
                If DisplayMessage.ShowMessage("Your version of CES does Not match your current version of cairs.net.  Having a version of CES running that does Not match your cairs.net version may cause unforeseen problems with your cairs.net system.  Would you Like to open the CES Monitor to troubleshoot this problem?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                    displayCESMonitor = True
                End If
            End If


            If displayCESMonitor Then
                Dim ces As New FrmCESMonitorListMain
                ces.ShowForm()
            End If

        Catch ex As Exception
            ' Any failure, including a missing DTOList in the response, is reported here instead
            ' of reaching the unhandled exception handler.
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to check the status of CES.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

End Class
