' Sends ModelState requests for the client, either to a remote service or to in-process handling,
' and returns the reply model. Shared settings pick the remote client type: the SOAP-style
' CAIRSWebService or the HTTP subclass CAIRSHttpWebService. That one shared webService carries the
' synchronous PerformAction calls and the connection tests. Each instance runs one asynchronous
' call through its own copied client (myWebService) or a BackgroundWorker, hands the result to the
' stored callback and then disposes itself. In DebugMode, sent and received models are logged to
' an FrmActionSeeker window and checked against the active security group's action keys. Every
' server reply passes through TrackServerInfo, which records which server answered.
Option Explicit On

Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.CAIRSConstants
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CoreBase.ActionBase
Imports Unique.DTO
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities
Imports System.ComponentModel
Imports System.Threading
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services.Protocols
Imports Unique.CAIRS.ClientFacade.WS

Public Class ClientFacadeController
    Inherits Utilities.BaseClass.DisposableBase

#Region "Declarations and Properties"

    ''' <summary>
    ''' Read once when the type initializes; a missing or unparsable setting gives False. Shared
    ''' initializers run in textual order, so this field must stay above webService, whose
    ''' initializer reads it.
    ''' </summary>
    Private Shared m_UseHttpWebService As Boolean = ConvHelper.TryBoolean(System.Configuration.ConfigurationManager.AppSettings("UseHttpWebService"), False)

    ''' <summary>
    ''' One client shared by every static call. SetWebService and ResetWebService can replace it.
    ''' Because it is declared WithEvents, the handler attached with Handles follows each
    ''' replacement.
    ''' </summary>
    Public Shared WithEvents webService As CAIRSWebService = GetHttpOrSOAPWebServiceObject()
    Private Shared m_modelStateAsyncValueHolder As ModelState
    Private Shared m_useWebService As Boolean
    Private Shared m_isAsync As Boolean
    ''' <summary>
    ''' Filled with the exception message when TestDataBaseConnection(True) fails, and read back
    ''' through WSErrorMessage.
    ''' </summary>
    Public Shared m_WSTestErrorMessage As String
    ''' <summary>
    ''' Per-instance client used only by PerformActionAsync. It is built by GetMyWebService as a
    ''' copy of the shared client's settings.
    ''' </summary>
    Private WithEvents myWebService As WS.Service
    Public Shared m_showWaitForm As Boolean = True

    ''' <summary>
    ''' Identity of the last server that answered, kept by TrackServerInfo.
    ''' </summary>
    Public Shared ServerInfo As ServerInfoData

''' <summary>
''' Remote client that adds an identity Guid to each object, so an async completion can tell whether
''' the shared client was replaced while the call ran. It also adds a Begin/End pair for
''' PerformAction, which the HTTP subclass overrides.
''' </summary>
Public Class CAIRSWebService
    Inherits WS.Service

    Public Property InstanceGuid As System.Guid

    Public Sub New()
        ' A new Guid per object. PerformActionAsyncCompleted compares it with the value captured
        ' when the call started.
        InstanceGuid = Guid.NewGuid
    End Sub

    Public Overridable Function BeginPerformAction(p_SerializedModelState() As Byte, callback As AsyncCallback, asyncState As Object) As IAsyncResult
        ' Starts the "PerformAction" operation through the inherited BeginInvoke, passing the
        ' serialized model as its only argument.
        Return BeginInvoke("PerformAction", New Object() {p_SerializedModelState}, callback, asyncState)
    End Function

    Public Overridable Function EndPerformAction(asyncResult As IAsyncResult) As Byte()
        Dim invokeResults() As Object = Me.EndInvoke(asyncResult)
        ' The operation's single return value, the serialized reply model, is the first element of
        ' the results.
        Return DirectCast(invokeResults(0), Byte())
    End Function

End Class

''' <summary>
''' Leaves myWebService unset, so an instance built this way can run PerformActionAsync only with
''' useWebService False.
''' </summary>
Public Sub New()

End Sub

''' <summary>
''' Builds the per-instance client from WSURL. The shared webService must already be configured,
''' because its settings are copied.
''' </summary>
Public Sub New(WSURL As String)
    GetMyWebService(WSURL)
End Sub

''' <summary>
''' Returns the HTTP-page variant when the UseHttpWebService setting is on, and the SOAP-style
''' client otherwise.
''' </summary>
Private Shared Function GetHttpOrSOAPWebServiceObject() As CAIRSWebService
    If m_UseHttpWebService Then
        Return New CAIRSHttpWebService
    Else
        Return New CAIRSWebService
    End If
End Function

#End Region

    ''' <summary>
    ''' Runs when the completion handlers call Dispose after invoking the callback, so each instance
    ''' serves a single async call.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        ObjectHelper.DisposeExistingObject(_asyncBackGroundWorker)
        _asyncBackGroundWorker = Nothing
    End Sub

#Region "Debug Mode and Breakpoint"
    ''' <summary>
    ''' When on, PerformAction adds timing entries to the reply model, models are logged, and sent
    ''' action keys are checked against the active security group.
    ''' </summary>
    Public Shared Property DebugMode() As Boolean
        Get
            Return m_debugMode
        End Get
        Set(value As Boolean)
            m_debugMode = value
        End Set
    End Property
    Private Shared m_debugMode As Boolean

    ''' <summary>
    ''' Copied into every outgoing model as a "DiagnosticMode" entry. On an async failure it also
    ''' wraps the error with the elapsed time.
    ''' </summary>
    Public Shared Property DiagnosticMode As Boolean

    ''' <summary>
    ''' The security group that LogAction searches for the action being sent. While it is Nothing,
    ''' every non-exempt sent action is reported missing.
    ''' </summary>
    Public Shared Property ActiveActionGroup() As ActionSecurityGroup
        Get
            Return m_activeActionGroup
        End Get
        Set(value As ActionSecurityGroup)
            m_activeActionGroup = value
        End Set
    End Property
    Private Shared m_activeActionGroup As ActionSecurityGroup

    ''' <summary>
    ''' Prefixed to the missing-action message so the report shows which menu was active.
    ''' </summary>
    Public Shared Property CurrentMenuKey() As String
        Get
            Return m_CurrentMenuKey
        End Get
        Set(value As String)
            m_CurrentMenuKey = value
        End Set
    End Property
    Private Shared m_CurrentMenuKey As String

    ''' <summary>
    ''' Log window, created on the first logged action.
    ''' </summary>
    Private Shared m_frmActionList As FrmActionSeeker
    ''' <summary>
    ''' Set once the user hides the log window. Nothing shown here clears it again, so logging stays
    ''' off for the rest of the process.
    ''' </summary>
    Private Shared m_isLogWindowClosed As Boolean
    ''' <summary>
    ''' The last proxy choice passed to SetupWebService. ResetWebService reuses it, and the HTTP
    ''' client reads it for every request.
    ''' </summary>
    Private Shared m_lastBypassSystemProxySettings As Boolean

    ''' <summary>
    ''' Runs one action synchronously. ByRef is needed because the web path replaces the caller's
    ''' model with the deserialized server reply, while the in-process path changes the model in
    ''' place. Client settings are stamped on the model and its children before either path runs.
    ''' </summary>
    Public Shared Sub PerformAction(ByRef p_modelState As ModelState, p_useWebService As Boolean)

        Dim Serializer As New Serialize
        AddClientSettingsToModel(p_modelState)

        If p_useWebService Then

            ' Dates are adjusted before serializing so they survive the round trip.
            Utility.Serialization.FixDateTimeSerialization(p_modelState)

            ' This timer is used to determine the time it takes to serialize the fields
            Dim serializeTime As Stopwatch = Stopwatch.StartNew
            Dim serializedModelState As Byte() = Serializer.SerializeModelState(p_modelState, True)
            serializeTime.Stop()

            Dim contentSize As Integer = serializedModelState.Length

            ' The send entry is logged with the serialized request size.
            If DebugMode AndAlso Not LogActionWindowClosed Then LogAction(p_modelState, True, contentSize)

            ' BreakOnFirstCall returns True on every call, so this assertion holds. The call only
            ' sets its static flag, which lets a breakpoint inside it stop on the first action.
            System.Diagnostics.Debug.Assert(ClientFacadeController.BreakOnFirstCall)

            Dim rawTime As Stopwatch = Stopwatch.StartNew
            ' Blocking call, bounded by the shared client's Timeout.
            Dim serverRecord As Byte() = webService.PerformAction(serializedModelState)
            rawTime.Stop()

            ' This timer is used to determine the time it takes to deserialize the fields
            Dim deserializeTime As Stopwatch = Stopwatch.StartNew
            ' The server sends back a whole new model, which replaces the caller's reference.
            p_modelState = Serializer.DeserializeModelState(serverRecord)
            deserializeTime.Stop()

            ' Notes the server identity before exceptions are examined, so it is recorded even for
            ' a failed action.
            TrackServerInfo(p_modelState)

            If DebugMode Then
                ' Timings are written into the reply model, so both the log window and the caller
                ' can see them.
                p_modelState.HashTable("Serialize time in MS") = serializeTime.ElapsedMilliseconds
                p_modelState.HashTable("Raw Server time in MS") = rawTime.ElapsedMilliseconds
                p_modelState.HashTable("Deserialize time in MS") = deserializeTime.ElapsedMilliseconds

                If Not LogActionWindowClosed Then
                    ' The receive entry reuses contentSize, the request size, not the reply
                    ' length.
                    LogAction(p_modelState, False, contentSize)
                End If
            End If

            ' Server failures travel inside the model and are rethrown here. A UniqueException is
            ' rethrown as a UniqueException so callers catching that type still catch it, and the
            ' original becomes the inner exception.
            If Not p_modelState.Exception Is Nothing Then
                If TypeOf p_modelState.Exception Is UniqueException Then
                    Throw New UniqueException(p_modelState.Exception.Message, p_modelState.Exception)
                Else
                    Throw New Exception(p_modelState.Exception.Message, p_modelState.Exception)
                End If
            End If

        Else
            ' The in-process path serializes only for the debug log, to get a byte size and the
            ' model as it would be sent. If the round trip fails, the original model is logged.
            If DebugMode AndAlso Not LogActionWindowClosed Then
                Dim sizeOnSend As Byte() = Serializer.SerializeModelState(p_modelState, True)
                Dim deserializedModelstate As ModelState
                Try
                    deserializedModelstate = Serializer.DeserializeModelState(sizeOnSend)
                Catch ex As Exception
                    deserializedModelstate = p_modelState
                End Try

                LogAction(deserializedModelstate, True, sizeOnSend.Length)
            End If

            ' Runs the action in process. Failures are thrown from CairsNonWebService, not
            ' returned in the model.
            CairsNonWebService.PerformAction(p_modelState)

            If DebugMode AndAlso Not LogActionWindowClosed Then
                Dim sizeOnReceive As Byte() = Serializer.SerializeModelState(p_modelState, True)
                Dim deserializedModelstate As ModelState
                Try
                    deserializedModelstate = Serializer.DeserializeModelState(sizeOnReceive)
                Catch ex As Exception
                    ' Placeholder model that carries the deserialization error, so the failure
                    ' still shows in the log.
                    deserializedModelstate = New ModelState("(failed to deserialize on receive)")
                    deserializedModelstate.Exception = ex
                End Try

                LogAction(deserializedModelstate, False, sizeOnReceive.Length)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does nothing outside DebugMode and for keys containing "SMA.". A window that the user hid is
    ''' disposed and logging stops. The missing-action check runs only for sent models, and only
    ''' while the window's checkbox is ticked.
    ''' </summary>
    Private Shared Sub LogAction(model As ModelState, isSend As Boolean, size As Integer)
        If Not DebugMode OrElse model.ActionKey.Contains("SMA.") Then Exit Sub
        If m_frmActionList Is Nothing Then
            m_frmActionList = New FrmActionSeeker
            m_frmActionList.Show()
        ElseIf Not m_frmActionList.Visible Then
            m_frmActionList.Dispose()
            m_frmActionList = Nothing
            m_isLogWindowClosed = True
            Exit Sub
        End If

        m_frmActionList.AddActionToList(model, isSend, size)
        If isSend AndAlso m_frmActionList.chkShowMissingActionErrors.Checked Then
            ' These keys are exempt from the missing-action check.
            If model.ActionKey.StartsWith("Maintenance.") Then Exit Sub
            If model.ActionKey = "WorkOrderMain.LIST.MYWORKORDERS" Then Exit Sub

            Dim actionNotFound As Boolean = False
            ' With no active group, every checked action counts as missing.
            If m_activeActionGroup Is Nothing Then
                actionNotFound = True
            Else
                actionNotFound = Not LogAction_ActionKeyExists(model.ActionKey)
            End If
            If actionNotFound Then
                MsgBox(m_CurrentMenuKey + " - Missing action: " + model.ActionKey, MsgBoxStyle.Information, "Debugger - missing security action")
            End If
        End If
    End Sub

    Private Shared ReadOnly Property LogActionWindowClosed As Boolean
        Get
            Return m_isLogWindowClosed
        End Get
    End Property

    ''' <summary>
    ''' Searches the group's primary action class first, then every item in each category. It
    ''' returns True on the first match, so the order only affects speed.
    ''' </summary>
    Private Shared Function LogAction_ActionKeyExists(actionKey As String) As Boolean
        Dim actionClassMain As IActionClass = m_activeActionGroup.PrimaryActionClass
        Dim actionMain As New ActionSecurityGroup.SecurityActionItem(actionClassMain)
        If LogAction_ActionExists(actionKey, actionMain) Then Return True

        If m_activeActionGroup.HasAdditionalActionClasses Then
            Dim categoryList As IList(Of String) = m_activeActionGroup.CategoryList
            For Each key As String In categoryList
                Dim subObjects As SortedList(Of String, ActionSecurityGroup.SecurityActionItem) = m_activeActionGroup.CategoryActionList(key)
                For Each securityItem As ActionSecurityGroup.SecurityActionItem In subObjects.Values
                    If LogAction_ActionExists(actionKey, securityItem) Then Return True
                Next
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' One action class may implement several association interfaces, so each kind is tried in turn
    ''' until one matches.
    ''' </summary>
    Private Shared Function LogAction_ActionExists(actionKey As String, securityItem As ActionSecurityGroup.SecurityActionItem) As Boolean
        If LogAction_BasicActionGroup(securityItem, actionKey) Then Return True
        If LogAction_OrganizationGroup(securityItem, actionKey) Then Return True
        If LogAction_ProfileGroup(securityItem, actionKey) Then Return True
        If LogAction_SiteGroup(securityItem, actionKey) Then Return True
        If LogAction_SwitchGroup(securityItem, actionKey) Then Return True
        If LogAction_WorkCenterGroup(securityItem, actionKey) Then Return True
        Return False
    End Function


    ''' <summary>
    ''' For a basic action class, the key being run matches if it equals the class's List, Select,
    ''' Update, Add (InsertKey) or Delete key. An item limited to a single key must have the
    ''' Basic_Actions object type, and its field must match the key being compared.
    ''' </summary>
    Private Shared Function LogAction_BasicActionGroup(securityItem As ActionSecurityGroup.SecurityActionItem, actionKey As String) As Boolean
        If TypeOf securityItem.ActionClass Is IActionBasic Then
            Dim action As IActionBasic = DirectCast(securityItem.ActionClass, IActionBasic)

            If securityItem.IsLimitedToSingleKey Then
                If securityItem.SingleKeyTypeInterfaceObjectType <> Table.ActionSecurity.SecurityObjectType.Basic_Actions Then
                    Return False
                End If
            End If
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_List, action.ListKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Select, action.SelectKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Update, action.UpdateKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Add, action.InsertKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Delete, action.DeleteKey, actionKey) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' An empty key in the class never matches, so an unset key cannot match an empty action key.
    ''' Example: an item limited to Allow_Update whose class's ListKey equals the action fails the
    ''' List test on the field check, and only UpdateKey can match.
    ''' </summary>
    Private Shared Function LogAction_ActionKeyExists_TestSingleKey(securityItem As ActionSecurityGroup.SecurityActionItem, whichField As Table.ActionSecurity.Fields, actionKeyInClass As String, actionKeyToExecute As String) As Boolean
        If actionKeyInClass = String.Empty Then Return False

        If securityItem.IsLimitedToSingleKey Then
            If securityItem.SingleKeyTypeField <> whichField Then
                Return False
            End If
        End If

        Return (actionKeyInClass = actionKeyToExecute)
    End Function

    ''' <summary>
    ''' Same rule as the basic group, for organization association keys: only Select and Update are
    ''' checked, and single-key items must have the Organization_Actions type.
    ''' </summary>
    Private Shared Function LogAction_OrganizationGroup(securityItem As ActionSecurityGroup.SecurityActionItem, actionKey As String) As Boolean
        If TypeOf securityItem.ActionClass Is IActionOrganizationAssociation Then
            Dim action As IActionOrganizationAssociation = DirectCast(securityItem.ActionClass, IActionOrganizationAssociation)

            If securityItem.IsLimitedToSingleKey Then
                If securityItem.SingleKeyTypeInterfaceObjectType <> Table.ActionSecurity.SecurityObjectType.Organization_Actions Then
                    Return False
                End If
            End If
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Select, action.SelectOrganizationAssociationKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Update, action.UpdateOrganizationAssociationKey, actionKey) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Profile association version: Select and Update keys, with single-key items limited to
    ''' Profile_Actions.
    ''' </summary>
    Private Shared Function LogAction_ProfileGroup(securityItem As ActionSecurityGroup.SecurityActionItem, actionKey As String) As Boolean
        If TypeOf securityItem.ActionClass Is IActionProfileAssociation Then
            Dim action As IActionProfileAssociation = DirectCast(securityItem.ActionClass, IActionProfileAssociation)

            If securityItem.IsLimitedToSingleKey Then
                If securityItem.SingleKeyTypeInterfaceObjectType <> Table.ActionSecurity.SecurityObjectType.Profile_Actions Then
                    Return False
                End If
            End If
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Select, action.SelectProfileAssociationKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Update, action.UpdateProfileAssociationKey, actionKey) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Site association version: Select and Update keys, with single-key items limited to
    ''' Site_Actions.
    ''' </summary>
    Private Shared Function LogAction_SiteGroup(securityItem As ActionSecurityGroup.SecurityActionItem, actionKey As String) As Boolean
        If TypeOf securityItem.ActionClass Is IActionSiteAssociation Then
            Dim action As IActionSiteAssociation = DirectCast(securityItem.ActionClass, IActionSiteAssociation)

            If securityItem.IsLimitedToSingleKey Then
                If securityItem.SingleKeyTypeInterfaceObjectType <> Table.ActionSecurity.SecurityObjectType.Site_Actions Then
                    Return False
                End If
            End If
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Select, action.SelectSiteAssociationKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Update, action.UpdateSiteAssociationKey, actionKey) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Switch association version: Select and Update keys, with single-key items limited to
    ''' Switch_Actions.
    ''' </summary>
    Private Shared Function LogAction_SwitchGroup(securityItem As ActionSecurityGroup.SecurityActionItem, actionKey As String) As Boolean
        If TypeOf securityItem.ActionClass Is IActionSwitchAssociation Then
            Dim action As IActionSwitchAssociation = DirectCast(securityItem.ActionClass, IActionSwitchAssociation)

            If securityItem.IsLimitedToSingleKey Then
                If securityItem.SingleKeyTypeInterfaceObjectType <> Table.ActionSecurity.SecurityObjectType.Switch_Actions Then
                    Return False
                End If
            End If
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Select, action.SelectSwitchAssociationKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Update, action.UpdateSwitchAssociationKey, actionKey) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Work center association version: Select and Update keys, with single-key items limited to
    ''' Work_Center_Actions.
    ''' </summary>
    Private Shared Function LogAction_WorkCenterGroup(securityItem As ActionSecurityGroup.SecurityActionItem, actionKey As String) As Boolean
        If TypeOf securityItem.ActionClass Is IActionWorkCenterAssociation Then
            Dim action As IActionWorkCenterAssociation = DirectCast(securityItem.ActionClass, IActionWorkCenterAssociation)

            If securityItem.IsLimitedToSingleKey Then
                If securityItem.SingleKeyTypeInterfaceObjectType <> Table.ActionSecurity.SecurityObjectType.Work_Center_Actions Then
                    Return False
                End If
            End If
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Select, action.SelectWorkCenterAssociationKey, actionKey) Then Return True
            If LogAction_ActionKeyExists_TestSingleKey(securityItem, Table.ActionSecurity.Fields.Allow_Update, action.UpdateWorkCenterAssociationKey, actionKey) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Set or reset breakpoint on first breakpoint of this method
    ''' </summary>
    Public Shared Function BreakOnFirstCall() As Boolean
        ' Static local, so one flag lives for the whole process. The first call sets it to True
        ' and later calls find it already True, so every call returns True; a breakpoint on the
        ' assignment is hit only once.
        Static breakOnNextCall As Boolean
        If breakOnNextCall Then
            Return breakOnNextCall
        Else
            breakOnNextCall = True
        End If
        Return breakOnNextCall
    End Function
#End Region

    Private Shared Sub PerformAction_CallBack(sender As Object, e As WS.PerformActionCompletedEventArgs) Handles webService.PerformActionCompleted


    End Sub

    ''' <summary>
    ''' Instance access to the shared message from the last failed TestDataBaseConnection(True)
    ''' call.
    ''' </summary>
    Public ReadOnly Property WSErrorMessage() As String
        Get
            Return m_WSTestErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Succeeds only on the exact reply text "Success". Any other text is shown in a message box,
    ''' and exceptions from the call propagate to the caller.
    ''' </summary>
    Public Shared Function TestDataBaseConnection() As Boolean
        Dim resultString As String
        Dim resultBoolean As Boolean = False

        resultString = webService.TestDatabaseConnection
        If resultString = "Success" Then
            resultBoolean = True
        Else
            MsgBox("Database Error " + resultString)
        End If
        Return resultBoolean
    End Function

    ''' <summary>
    ''' Exceptions are caught here. With useEventLog their message goes into m_WSTestErrorMessage
    ''' instead of a message box. A non-"Success" reply with useEventLog shows nothing and just
    ''' returns False.
    ''' </summary>
    Public Shared Function TestDataBaseConnection(useEventLog As Boolean) As Boolean
        Dim result As String = ""
        Dim success As Boolean = False

        Try
            result = webService.TestDatabaseConnection
            If result = "Success" Then
                success = True
            Else
                If useEventLog Then
                Else
                    MsgBox("Database Error " + result)
                End If
            End If
        Catch ex As Exception
            If useEventLog Then
                m_WSTestErrorMessage = ex.Message
            Else
                MsgBox("Database Error " + ex.Message)
            End If
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Only a WebException becomes a failed WSTestResult; any other exception propagates.
    ''' </summary>
    Public Shared Function TestWebServiceConnection(p_webService As WS.Service) As WSTestResult

        Dim result As WSTestResult

        Try
            p_webService.Respond()
            result = New WSTestResult(WSTestResult.WSResponseCodeEnum.Success)
        Catch ex As Net.WebException
            result = New WSTestResult(ex)
        End Try

        Return result
    End Function

    Public Shared Function TestServiceConnection(ByVal webService As WS.Service) As Boolean
        Return (webService.Respond)
    End Function

    ''' <summary>
    ''' A reachable service gets a two-minute timeout (120000 ms). That lasts until SetupWebService,
    ''' ResetWebService or UpdateWebServiceClientTimeout sets it again.
    ''' </summary>
    Public Shared Function TestWebServiceConnection() As Boolean
        Dim resultBoolean As Boolean

        Try
            webService.Respond()
            webService.Timeout = CInt(TimerHelper.MinutesToMilliseconds(2))
            resultBoolean = True
        Catch ex As Net.WebException
            resultBoolean = False
        End Try
        Return resultBoolean
    End Function

    ''' <summary>
    ''' Configures the shared client in place and returns that same object, not a new one.
    ''' </summary>
    Public Shared Function GetWebService(WSURL As String, bypassSystemProxySettings As Boolean) As ClientFacadeController.CAIRSWebService
        SetupWebService(webService, WSURL, bypassSystemProxySettings)
        Return webService
    End Function

    ''' <summary>
    ''' Copies the shared client's URL-independent settings onto a fresh client. Certificates are
    ''' added one at a time because the collection on the new client cannot be replaced.
    ''' </summary>
    Public Sub GetMyWebService(WSURL As String)
        myWebService = GetHttpOrSOAPWebServiceObject()
        myWebService.Url = WSURL
        myWebService.UseDefaultCredentials = webService.UseDefaultCredentials
        myWebService.CookieContainer = webService.CookieContainer
        myWebService.Proxy = webService.Proxy
        myWebService.Credentials = webService.Credentials
        For Each cert As X509Certificate In webService.ClientCertificates
            myWebService.ClientCertificates.Add(cert)
        Next

        myWebService.Timeout = webService.Timeout
    End Sub

    ''' <summary>
    ''' The replacement happens only when the URLs differ; a client with the same URL is ignored and
    ''' the existing one is kept.
    ''' </summary>
    Public Shared Sub SetWebService(p_webService As CAIRSWebService)
        If webService.Url <> p_webService.Url Then
            webService = p_webService
        End If
    End Sub

    ''' <summary>
    ''' Uses default credentials with no explicit credential object.
    ''' </summary>
    Private Shared Sub SetupWebService(myWS As WS.Service, WSURL As String, bypassSystemProxySettings As Boolean)
        SetupWebService(myWS, WSURL, Nothing, True, bypassSystemProxySettings)
    End Sub

    ''' <summary>
    ''' Cookies come from the shared Gateway container, so web service calls share session cookies
    ''' with it. When a proxy is in use and no credentials were given, default credentials are
    ''' applied to both the proxy and the client.
    ''' </summary>
    Private Shared Sub SetupWebService(myWS As WS.Service, WSURL As String, credentials As ICredentials, useDefaultCredentials As Boolean, bypassSystemProxySettings As Boolean)
        m_lastBypassSystemProxySettings = bypassSystemProxySettings

        myWS.Url = WSURL
        myWS.UseDefaultCredentials = useDefaultCredentials
        myWS.CookieContainer = Base.Gateway.Gateway.WSCookieContainer

        Dim proxyToUse As IWebProxy = ResolveProxySettings(bypassSystemProxySettings)
        If proxyToUse IsNot Nothing Then
            If credentials Is Nothing Then
                credentials = System.Net.CredentialCache.DefaultCredentials
            End If
            proxyToUse.Credentials = credentials
            myWS.Proxy = proxyToUse
            myWS.Credentials = credentials
        ElseIf credentials IsNot Nothing Then
            myWS.Credentials = credentials
        End If

        myWS.Timeout = GetWebServiceTimeout()
    End Sub

    ''' <summary>
    ''' A bypass returns a WebProxy with no address, which sends requests directly. Otherwise the
    ''' system proxy is used.
    ''' </summary>
    Private Shared Function ResolveProxySettings(bypassSystemProxySettings As Boolean) As IWebProxy
        If bypassSystemProxySettings Then
            Return New WebProxy()
        End If
        Return System.Net.WebRequest.GetSystemWebProxy
    End Function

    ''' <summary>
    ''' The timeout is never below 10 minutes. A setting of 5 gives 300000 ms, which is raised to
    ''' 600000. A setting of 30 gives 1800000 ms. The Long result is converted with
    ''' ConvHelper.TryInteger, with the 10-minute value as fallback.
    ''' </summary>
    Private Shared Function GetWebServiceTimeout() As Integer
        Dim timeout As Integer
        Dim timeoutMS As Long

        timeout = CInt(TimerHelper.MinutesToMilliseconds(10))
        Dim settings As Framework.SystemSetting.Model.SettingManager = ApplicationData.Settings
        If Not (settings Is Nothing) Then
            timeoutMS = TimerHelper.MinutesToMilliseconds(CLng(settings.GetInt("Client Web Service Timeout (In Minutes)", 10)))
            If timeoutMS < timeout Then
                timeoutMS = timeout
            End If
        Else
            ' No settings are available yet so use the default setting.
            timeoutMS = timeout
        End If

        Return ConvHelper.TryInteger(timeoutMS, timeout)
    End Function

    ''' <summary>
    ''' Re-reads the timeout after the settings become available, because the earlier value may have
    ''' been set without them.
    ''' </summary>
    Public Shared Sub UpdateWebServiceClientTimeout()
        webService.Timeout = GetWebServiceTimeout()
    End Sub

    ''' <summary>
    ''' Switches the shared client to explicit user credentials. It always uses the system proxy and
    ''' does not update the stored bypass choice or the timeout.
    ''' </summary>
    Public Shared Sub SetWebService(webServiceURL As String, userName As String, password As String)
        webService.Url = webServiceURL
        Dim crednetials = New System.Net.NetworkCredential(userName, password)
        webService.UseDefaultCredentials = False
        webService.Credentials = crednetials
        webService.CookieContainer = Base.Gateway.Gateway.WSCookieContainer
        Dim proxyToUse As System.Net.IWebProxy = System.Net.WebRequest.GetSystemWebProxy
        If proxyToUse IsNot Nothing Then
            proxyToUse.Credentials = crednetials
            webService.Proxy = proxyToUse
        End If
    End Sub

    ''' <summary>
    ''' Per-instance worker for in-process async calls, disposed in DoDispose.
    ''' </summary>
    Private WithEvents _asyncBackGroundWorker As New BackgroundWorker
    ''' <summary>
    ''' Increased under _syncObject and passed as each call's user state, so concurrent calls get
    ''' distinct tokens.
    ''' </summary>
    Private Shared _actionIncrementer As Integer = 0
    Private Shared _syncObject As Object = New Object
    ''' <summary>
    ''' Only one callback is kept, so each instance handles one call at a time.
    ''' </summary>
    Private _callBack As CoreBase.Root.Interfaces.TransferControlAsyncCompleted
    ''' <summary>
    ''' Identity of the shared client when the async call began, used to decide whether a failure
    ''' should reset it.
    ''' </summary>
    Private m_StartInstanceGuid As System.Guid

    Private m_asyncTimer As Stopwatch

    ''' <summary>
    ''' Stamps the client's computer name, IPv4 address and any enabled mode flags, then recurses
    ''' through ModelList so batched child models carry them too. Flags are only ever set, never
    ''' removed. Calling this twice just rewrites the same keys.
    ''' </summary>
    Private Shared Sub AddClientSettingsToModel(p_modelState As ModelState)
        p_modelState.HashTable("ClientComputerName") = Numbers.ComputerName
        p_modelState.HashTable("ClientIpAddress") = Numbers.IPAddress(AddressFamily.InterNetwork)

        If ClientFacadeController.DebugMode Then
            p_modelState.HashTable("DebugMode") = True
        End If

        If ClientFacadeController.DiagnosticMode Then
            p_modelState.HashTable("DiagnosticMode") = True
        End If

        ' The null-conditional test treats a missing ModelList as empty.
        If p_modelState?.ModelList?.Count > 0 Then
            For Each msItem As ModelState In p_modelState.ModelList
                AddClientSettingsToModel(msItem)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Starts one action without blocking. The web path posts through the per-instance client and
    ''' completes in PerformActionAsyncCompleted; the in-process path runs on the worker. Both end
    ''' by invoking the callback and disposing this instance.
    ''' </summary>
    Public Sub PerformActionAsync(ms As ModelState, callBack As CoreBase.Root.Interfaces.TransferControlAsyncCompleted, useWebService As Boolean)
        m_asyncTimer = New Stopwatch
        m_asyncTimer.Start()

        _callBack = callBack
        AddClientSettingsToModel(ms)

        If useWebService Then
            m_StartInstanceGuid = webService.InstanceGuid
            Debug.WriteLine(ms.ActionKey)
            ' The handler is attached on each call; this is safe because the instance disposes
            ' itself after one completion.
            AddHandler myWebService.PerformActionCompleted, AddressOf PerformActionAsyncCompleted


            Dim Serializer As New Serialize

            Utility.Serialization.FixDateTimeSerialization(ms)
            Dim serializedModelState As Byte() = Serializer.SerializeModelState(ms, True)
            If ClientFacadeController.DebugMode AndAlso Not LogActionWindowClosed Then
                LogAction(ms, True, serializedModelState.Length)
            End If

            Debug.Assert(ClientFacadeController.BreakOnFirstCall)

            ' The lock keeps two instances from sending the same incrementer value.
            SyncLock ClientFacadeController._syncObject
                myWebService.PerformActionAsync(serializedModelState, ClientFacadeController._actionIncrementer)
                ClientFacadeController._actionIncrementer += 1
            End SyncLock
        Else
            ' Runs in process on a worker thread, and the result comes back through
            ' RunWorkerCompleted.
            _asyncBackGroundWorker.RunWorkerAsync(ms)
        End If

    End Sub

    ''' <summary>
    ''' Receives the per-instance client's completion. An error becomes a model whose Exception is
    ''' set, so the callback always receives a model.
    ''' </summary>
    Private Sub PerformActionAsyncCompleted(sender As Object, e As WS.PerformActionCompletedEventArgs)
        If m_asyncTimer IsNot Nothing Then
            m_asyncTimer.Stop()
        End If

        ' With no callback set, the result is dropped and the instance is not disposed.
        If _callBack Is Nothing Then Exit Sub

        If e.Error IsNot Nothing Then
            ' The shared client is rebuilt only if it is still the one seen at the start. If
            ' another failure already replaced it, the newer client is left alone.
            If webService IsNot Nothing AndAlso m_StartInstanceGuid = webService.InstanceGuid Then
                ResetWebService()
            End If

            ' Error model with an empty action key, whose only payload is the exception.
            Dim ms As New ModelState(String.Empty)
            ms.Exception = e.Error
            If ClientFacadeController.DiagnosticMode Then
                ' In diagnostic mode the error is wrapped with the elapsed milliseconds from the
                ' timer started in PerformActionAsync.
                ms.Exception = New ApplicationException("Async operation failed.  Timeout MS = " & m_asyncTimer.ElapsedMilliseconds.ToString(), e.Error)
            End If

            _callBack.Invoke(sender, ms)
            Dispose()
        Else

            ' Deserialize the server result into the modelState.
            Dim Serializer As New Serialize
            Dim serverMS As ModelState
            ' e.Result holds the serialized reply bytes.
            serverMS = Serializer.DeserializeModelState(e.Result)

            TrackServerInfo(serverMS)

            _callBack.Invoke(sender, serverMS)
            ' Logged after the callback has run, using the reply's byte length.
            If DebugMode AndAlso Not LogActionWindowClosed Then LogAction(serverMS, False, e.Result.Length)
            Dispose()
        End If

    End Sub

    ''' <summary>
    ''' The first reply records the server identifier with no change time. A later reply from a
    ''' different server replaces the record and stamps ServerLastChanged with the current time; the
    ''' same identifier leaves the record untouched. An absent entry is converted by
    ''' StringManip.ObjectToString.
    ''' </summary>
    Private Shared Sub TrackServerInfo(modState As ModelState)
        Dim serverInstance As String = StringManip.ObjectToString(modState.HashTable("ServerIdentifier"))

        If ServerInfo Is Nothing Then
            ServerInfo = New ServerInfoData With {.ServerInfo = serverInstance}
        Else
            If Not String.Equals(ServerInfo.ServerInfo, serverInstance) Then
                ServerInfo = New ServerInfoData With {.ServerInfo = serverInstance, .ServerLastChanged = Date.Now}
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the shared client after a failed call. URL, credentials, certificates and the
    ''' default-credentials flag are saved before the old object is disposed, then reapplied to a
    ''' new object, which also gets a new InstanceGuid.
    ''' </summary>
    Private Shared Sub ResetWebService()
        If webService Is Nothing Then Exit Sub

        Dim webServiceURL = webService.Url
        Dim credentials = webService.Credentials
        Dim certCollection = webService.ClientCertificates
        Dim defaultCredentials = webService.UseDefaultCredentials
        webService.Dispose()
        webService = GetHttpOrSOAPWebServiceObject()
        For Each cert As X509Certificate In certCollection
            webService.ClientCertificates.Add(cert)
        Next

        SetupWebService(webService, webServiceURL, credentials, defaultCredentials, m_lastBypassSystemProxySettings)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. A caught exception is stored only if the model has none yet, so
    ''' the inner exception that CairsNonWebService already set is kept. The model is always
    ''' returned as the result.
    ''' </summary>
    Private Sub _asyncBackGroundWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles _asyncBackGroundWorker.DoWork
        Dim ms As ModelState = DirectCast(e.Argument, ModelState)
        Try
            CairsNonWebService.PerformAction(ms)
        Catch ex As Exception
            If ms.Exception Is Nothing Then
                ms.Exception = ex
            End If
        End Try

        e.Result = ms
    End Sub

    ''' <summary>
    ''' Runs after the worker finishes and hands the model, including any stored exception, to the
    ''' callback before disposing.
    ''' </summary>
    Private Sub _asyncBackGroundWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles _asyncBackGroundWorker.RunWorkerCompleted
        If _callBack Is Nothing Then Exit Sub

        _callBack.Invoke(sender, DirectCast(e.Result, ModelState))
        Dispose()
    End Sub

    ''' <summary>
    ''' Runs actions in process through WinServiceController.TransferControl. The private
    ''' constructor limits it to its shared method.
    ''' </summary>
    Private NotInheritable Class CairsNonWebService

        Private Sub New()
        End Sub

        Private Shared m_assembly As System.Reflection.Assembly
        Private Shared m_assemInstance As Object

        ''' <summary>
        ''' A "Maintenance.PerformMultipleActions" model is a batch, and its ModelList children run
        ''' in order. Any other key runs as a single action.
        ''' </summary>
        Public Shared Sub PerformAction(modState As ModelState)
            AddClientSettingsToModel(modState)

            If modState.ActionKey = "Maintenance.PerformMultipleActions" Then
                ' Only the key's presence matters; its value is not read.
                Dim throwErrorForAllActions As Boolean = modState.HashTable.Contains("ThrowErrorForAllActions")

                For i As Integer = 0 To modState.ModelList.Count - 1
                    Dim currentModel As ModelState
                    currentModel = DirectCast(modState.ModelList(i), ModelState)
                    ' Each child takes the parent's LogAction value and diagnostic flag before it
                    ' runs.
                    currentModel.LogAction = modState.LogAction
                    If ConvHelper.TryBoolean(modState.HashTable("DiagnosticMode"), False) Then
                        currentModel.HashTable("DiagnosticMode") = True
                    End If

                    Try
                        WindowsServiceController.WinServiceController.TransferControl(currentModel, True, False)
                    Catch ex As Exception
                        currentModel.Exception = ex
                        ' The failing child keeps its own exception, tagged with its action key.
                        currentModel.Exception.Data.Add("ActionKey", currentModel.ActionKey)

                        ' In this mode the first failure is stored on the parent together with its
                        ' index, and nothing is thrown. The loop stops there unless
                        ' ThrowErrorForAllActions is present.
                        If modState.HashTable.Contains("RecordFirstOccurringException") Then
                            ' Record only the first exception occurrence (ignore all further exceptions) and throw none for this action
                            If modState.Exception Is Nothing Then
                                modState.Exception = ex
                                modState.HashTable.Add("FirstErrorIndex", i)
                                If Not throwErrorForAllActions Then Exit For
                            End If
                        Else
                            ' Without record mode, a failure of the first child, or of any child
                            ' when ThrowErrorForAllActions is present, is thrown. It uses the
                            ' inner exception's message and keeps the UniqueException type.
                            ' Because of that throw, the exit below is reached only for a later
                            ' child without the flag, which silently stops the batch.
                            If throwErrorForAllActions OrElse i = 0 Then
                                Dim ex2 As Exception = ex.InnerException
                                If ex2 Is Nothing Then ex2 = ex
                                If TypeOf ex2 Is UniqueException Then
                                    Throw New UniqueException(ex2.Message, ex)
                                Else
                                    Throw New Exception(ex2.Message, ex)
                                End If
                            Else
                                ' The throwErrorForAllActions is not set, so ignore the remainder of the exceptions.
                            End If
                            If Not throwErrorForAllActions Then Exit For
                        End If
                    End Try
                Next
            Else
                Try
                    WindowsServiceController.WinServiceController.TransferControl(modState, True, False)
                Catch ex As Exception
                    ' The inner exception is stored on the model before the rethrow, so the worker
                    ' handler finds it already set.
                    If ex.InnerException IsNot Nothing Then
                        modState.Exception = ex.InnerException
                        If TypeOf ex.InnerException Is UniqueException Then
                            Throw New UniqueException(ex.InnerException.Message, ex)
                        Else
                            Throw New Exception(ex.InnerException.Message, ex)
                        End If
                    Else
                        modState.Exception = ex
                        Throw New Exception(ex.Message, ex)
                    End If
                End Try
            End If
        End Sub

    End Class

    ''' <summary>
    ''' An IAsyncResult that reports completion at once and carries a ModelState. It has no wait
    ''' handle or state object to wait on.
    ''' </summary>
    Public Class DirectIAsyncResult
        Implements IAsyncResult

        Private m_modelState As ModelState

        Public Sub New(p_modelState As ModelState)
            m_modelState = p_modelState
        End Sub

        Public ReadOnly Property ModelState() As ModelState
            Get
                Return m_modelState
            End Get
        End Property

        Public ReadOnly Property AsyncState() As Object Implements IAsyncResult.AsyncState
            Get
                ' Return Nothing to indicate the work is already complete.
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property AsyncWaitHandle() As System.Threading.WaitHandle Implements IAsyncResult.AsyncWaitHandle
            Get
                ' Return Nothing to indicate the work is already complete.
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property CompletedSynchronously() As Boolean Implements IAsyncResult.CompletedSynchronously
            Get
                ' Return True to indicate the work is already complete.
                Return True
            End Get
        End Property

        Public ReadOnly Property IsCompleted() As Boolean Implements IAsyncResult.IsCompleted
            Get
                ' Return True to indicate the work is already complete.
                Return True
            End Get
        End Property

    End Class

    Public Class ServerInfoData

        ''' <summary>
        ''' Appends the change time when one is known, giving for example the server text followed
        ''' by " (Last changed ...)".
        ''' </summary>
        Public Overrides Function ToString() As String
            If ServerLastChanged IsNot Nothing Then
                Return ServerInfo & String.Format(" (Last changed {0})", ServerLastChanged.Value.ToString)
            Else
                Return ServerInfo
            End If
        End Function

        Public ServerInfo As String
        Public ServerLastChanged As Date?

    End Class

    ''' <summary>
    ''' Replaces the SOAP-style calls with GET and POST requests to an HTTP page derived from Url.
    ''' Each method has its own query URL, built lazily and cleared whenever Url changes.
    ''' </summary>
    Public Class CAIRSHttpWebService
        Inherits ClientFacadeController.CAIRSWebService

        Private m_HttpServiceURL As String
        Private m_PerformActionURL As String
        Private m_RespondURL As String
        Private m_TestDatabaseConnectionURL As String
        Private m_ViewCurrentUserURL As String

        ''' <summary>
        ''' Store an HTTP version of Url from the web service.
        ''' </summary>
        Private ReadOnly Property HttpServiceURL As String
            Get
                If m_HttpServiceURL Is Nothing Then
                    ' The whole URL is lowercased before the replacement, so the "/service.asmx"
                    ' segment matches in any case, but the rest of the URL also ends up lowercase.
                    ' A URL without that segment is used unchanged apart from case.
                    m_HttpServiceURL = Me.Url.ToLower.Replace("/service.asmx", "/HttpService.aspx")
                End If
                Return m_HttpServiceURL
            End Get
        End Property

        Private ReadOnly Property PerformActionURL As String
            Get
                If m_PerformActionURL Is Nothing Then
                    ' Built on first use and cached until the Url changes.
                    m_PerformActionURL = GetMethodURL(CAIRSConstants.LORVEBEX.Methods.PerformAction)
                End If

                Return m_PerformActionURL
            End Get
        End Property

        Private ReadOnly Property RespondURL As String
            Get
                If m_RespondURL Is Nothing Then
                    m_RespondURL = GetMethodURL(CAIRSConstants.LORVEBEX.Methods.Respond)
                End If

                Return m_RespondURL
            End Get
        End Property

        Private ReadOnly Property TestDatabaseConnectionURL As String
            Get
                If m_TestDatabaseConnectionURL Is Nothing Then
                    m_TestDatabaseConnectionURL = GetMethodURL(CAIRSConstants.LORVEBEX.Methods.TestDatabaseConnection)
                End If

                Return m_TestDatabaseConnectionURL
            End Get
        End Property

        Private ReadOnly Property ViewCurrentUserURL As String
            Get
                If m_ViewCurrentUserURL Is Nothing Then
                    m_ViewCurrentUserURL = GetMethodURL(CAIRSConstants.LORVEBEX.Methods.ViewCurrentUser)
                End If

                Return m_ViewCurrentUserURL
            End Get
        End Property

        Private Function GetMethodURL(p_method As CAIRSConstants.LORVEBEX.Methods) As String
            ' The method is chosen by its enum name in the Method query parameter.
            Return Me.HttpServiceURL & "?Method=" & p_method.ToString
        End Function

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Clears every cached URL so the next access rebuilds it from the new Url.
        ''' </summary>
        Private Sub CAIRSHttpWebService_UrlChanged() Handles MyBase.UrlChanged
            m_HttpServiceURL = Nothing
            m_PerformActionURL = Nothing
            m_RespondURL = Nothing
            m_TestDatabaseConnectionURL = Nothing
            m_ViewCurrentUserURL = Nothing
        End Sub

        ''' <summary>
        ''' The caller's asyncState is replaced by the request itself, because EndPerformAction
        ''' needs the request to finish the response.
        ''' </summary>
        Public Overrides Function BeginPerformAction(p_SerializedModelState() As Byte, callback As AsyncCallback, asyncState As Object) As IAsyncResult
            Dim request As HttpWebRequest
            request = PostToHttpServicePage(p_SerializedModelState)
            asyncState = request
            Dim returnResult As IAsyncResult
            returnResult = request.BeginGetResponse(callback, asyncState)
            Return returnResult
        End Function

        ''' <summary>
        ''' Posts the raw serialized bytes as the body. Settings are applied before
        ''' GetRequestStream, because the request cannot be changed once that stream has been
        ''' obtained.
        ''' </summary>
        Private Function PostToHttpServicePage(p_SerializedModelState() As Byte) As HttpWebRequest
            Dim request As HttpWebRequest = HttpWebRequest.Create(PerformActionURL)
            Dim reqStream As IO.Stream

            With request
                .Method = "POST"
                request.ContentLength = p_SerializedModelState.Length
            End With
            ApplyServiceSettings(request)


            reqStream = request.GetRequestStream
            reqStream.Write(p_SerializedModelState, 0, p_SerializedModelState.Length)
            reqStream.Close()

            Return request
        End Function

        ''' <summary>
        ''' Applies this object's credentials, cookies, proxy choice, timeout and certificates to a
        ''' request for the HTTP service page.
        ''' </summary>
        Private Sub ApplyServiceSettings(request As HttpWebRequest)
            With request
                .UseDefaultCredentials = UseDefaultCredentials
                .CookieContainer = CookieContainer

                ' Uses the proxy choice stored by the last SetupWebService call. When no
                ' credentials are set, default credentials are assigned to this client's own
                ' Credentials, so they remain set for later requests.
                Dim proxyToUse As IWebProxy = ResolveProxySettings(m_lastBypassSystemProxySettings)
                If proxyToUse IsNot Nothing Then
                    If Credentials Is Nothing Then
                        Credentials = System.Net.CredentialCache.DefaultCredentials
                    End If
                    proxyToUse.Credentials = Credentials
                    .Proxy = proxyToUse
                    .Credentials = Credentials
                ElseIf Credentials IsNot Nothing Then
                    .Credentials = Credentials
                End If

                ' The timeout is read from settings on every request; this object's Timeout property
                ' is not used for HTTP requests.
                .Timeout = GetWebServiceTimeout()
                ' The client's certificates are copied onto each request.
                If ClientCertificates IsNot Nothing Then
                    If ClientCertificates.Count > 0 Then
                        .ClientCertificates.AddRange(ClientCertificates)
                    End If
                End If
            End With
        End Sub

        ''' <summary>
        ''' Sends a GET and reads the reply as text in the system default encoding, switching to
        ''' another encoding when the reply starts with a byte-order mark.
        ''' </summary>
        Private Function GetFromHttpServicePage(p_URL As String) As String
            Dim request As HttpWebRequest = DirectCast(HttpWebRequest.Create(p_URL), HttpWebRequest)
            ApplyServiceSettings(request)
            Using response As WebResponse = request.GetResponse
                Using reader As New IO.StreamReader(response.GetResponseStream, System.Text.Encoding.Default, True)
                    Return reader.ReadToEnd
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Reads the response one byte at a time until the stream returns -1. The Using block
        ''' disposes the response once it has been read.
        ''' </summary>
        Private Function ReadFromHttpServicePage(response As WebResponse) As Byte()
            Using response
                Dim myStream As IO.Stream = response.GetResponseStream
                Dim bytes As New List(Of Byte)
                Dim nextByte As Integer

                Do
                    nextByte = myStream.ReadByte
                    If nextByte = -1 Then Exit Do
                    bytes.Add(Convert.ToByte(nextByte))
                Loop

                Return bytes.ToArray
            End Using
        End Function

        ''' <summary>
        ''' Takes the request back out of AsyncState, where BeginPerformAction put it, to finish the
        ''' response.
        ''' </summary>
        Public Overrides Function EndPerformAction(asyncResult As IAsyncResult) As Byte()

            Dim request As HttpWebRequest = DirectCast(asyncResult.AsyncState, HttpWebRequest)
            Dim response As WebResponse = request.EndGetResponse(asyncResult)
            Return ReadFromHttpServicePage(response)

        End Function

        ''' <summary>
        ''' Connects the inherited completion delegate the first time it is needed. The
        ''' AsyncOperation captures the caller's synchronization context, and the holder carries the
        ''' request and user state to the callback.
        ''' </summary>
        Public Overrides Sub PerformActionAsync(p_SerializedModelState() As Byte, userState As Object)
            Dim request As HttpWebRequest

            If (Me.PerformActionOperationCompleted Is Nothing) Then
                Me.PerformActionOperationCompleted = AddressOf Me.OnPerformActionOperationCompleted
            End If


            request = PostToHttpServicePage(p_SerializedModelState)
            request.BeginGetResponse(AddressOf PerformActionAsyncCallBack, New PerformActionAsyncStateHolder() With {.Request = request, .UserState = userState, .Operation = AsyncOperationManager.CreateOperation(userState)})
        End Sub

        ''' <summary>
        ''' Runs on the response thread. Read failures are kept in ex rather than thrown, so they
        ''' reach the caller as the Error of the completed event.
        ''' </summary>
        Private Sub PerformActionAsyncCallBack(asyncResult As IAsyncResult)
            Dim ex As Exception = Nothing

            Dim returnBytes() As Byte = Nothing
            Dim asyncState As PerformActionAsyncStateHolder = Nothing
            Try
                asyncState = DirectCast(asyncResult.AsyncState, PerformActionAsyncStateHolder)
                Dim response As WebResponse = asyncState.Request.EndGetResponse(asyncResult)
                returnBytes = ReadFromHttpServicePage(response)

            Catch ex2 As Exception
                ex = ex2
            End Try

            ' Posted through the operation captured when the call started, so the completed event
            ' runs on the caller's synchronization context. Failures
            ' arrive as Error with a Nothing result instead of being thrown.
            asyncState.Operation.PostOperationCompleted(Sub(args) Me.OnPerformActionOperationCompleted(DirectCast(args, PerformActionCompletedEventArgs)), New PerformActionCompletedEventArgs(New Object() {returnBytes}, ex, False, asyncState.UserState))

        End Sub

        ''' <summary>
        ''' Carries the request, the caller's token and the captured operation from
        ''' PerformActionAsync to its callback.
        ''' </summary>
        Public Class PerformActionAsyncStateHolder
            Public Property Request As HttpWebRequest
            Public Property UserState As Object
            Public Property Operation As AsyncOperation
        End Class

        Public Overrides Function TestDatabaseConnection() As String
            Return GetFromHttpServicePage(TestDatabaseConnectionURL)
        End Function

        Public Overrides Function Respond() As Boolean
            ' Converts the page text with CBool, so a reply such as "True" gives True and text
            ' CBool cannot convert throws.
            Return CBool(GetFromHttpServicePage(RespondURL))
        End Function

        Public Overrides Function ViewCurrentUser() As String
            Return GetFromHttpServicePage(ViewCurrentUserURL)
        End Function

    End Class


End Class
