' Handles data access for directory line properties: insert, select, update and delete go through
' DAOBase with privilege-filtered displays, and a custom action changes the class of service on
' sets. ManageCustomActionKey sends that action to Do_ChangeClassOfService. It queries the set
' management view for the chosen sets or accounts, then handles each row according to its switch
' type. For supported switches, ChangeCOSInSwitch looks up the script, its parameters and the
' switch's class of service value, then starts the script on a background thread. When the thread
' calls ScriptProcessComplete, success writes the new GUIDs to the database, and both outcomes are
' logged to ServiceExceptionLog.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Search
Imports System.Data.Common
Imports System.Threading

Public Class DirectoryLineProperties
	Inherits DAOBase

#Region "Instance Variables"


#End Region

#Region "Constructors"
	''' <summary>
	''' Settings is Shared because it must build the helper before the base constructor runs; this
	''' overload does not set m_UserPrivs.
	''' </summary>
	Sub New()
		MyBase.New(Settings)
	End Sub

    ''' <summary>
    ''' The stored privileges are used by the display builders and are handed to every script thread
    ''' that a class of service change starts.
    ''' </summary>
    Public Sub New(ByVal privileges As Privileges)
        MyBase.New(Settings)
        m_UserPrivs = privileges
    End Sub

#End Region

#Region "Setup/Overrides Methods"
    ''' <summary>
    ''' A new helper is built on every construction, giving the action class, the source schema and
    ''' the default insert/update and list display names.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim tempSettings As New DAOBaseHelper(New Common.Actions.DirectoryLineProperties, "DirectoryLineProperties")
        tempSettings.SourceSchema = New Common.Schema.DirectoryLineProperties
        tempSettings.Displays.InsertUpdate = "DirectoryLineProperties.InsertUpdate"
        tempSettings.Displays.List = "DirectoryLineProperties.List"

        tempSettings.SkipRecordLockOnSelect = True

        Return tempSettings
    End Function

    ''' <summary>
    ''' Handles this DAO's own action keys; any other key falls through to the base handler, so a
    ''' new custom key has to be added above Case Else.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case Is = "DirectoryLineProperties.INSERT.BEGIN.InsertBeginImport"
                Do_InsertBeginImport(p_modelState)
            Case "DirectoryLineProperties.ChangeClassOfService"
                Do_ChangeClassOfService(p_modelState)
            Case "DirectoryLineProperties.ChangeClassOfRestriction"
                Do_ChangeClassOfRestriction(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Switches this instance's insert/update display to the import variant, then calls the base
    ''' DoInsertBegin directly. That bypasses this class's override, which always builds the fixed
    ''' DirectoryLineProperties.InsertUpdate display. The changed display name stays on m_settings
    ''' for later calls on the same instance.
    ''' </summary>
    Private Sub Do_InsertBeginImport(ByVal p_modelState As Utilities.ModelState)
        m_settings.Displays.InsertUpdate = "DirectoryLineProperties.InsertUpdate.Import"
        MyBase.DoInsertBegin(p_modelState)
    End Sub

    ''' <summary>
    ''' Reads the account list, the set GUID list and the chosen class of service name GUID from the
    ''' model state, then fetches and processes the matching sets. It returns as soon as the scripts
    ''' have been started; their results arrive later through ScriptProcessComplete.
    ''' </summary>
    Private Sub Do_ChangeClassOfService(ByVal modState As Utilities.ModelState)
        Dim accountNumber As List(Of Guid) = CType(modState.HashTable("AccountGUID"), List(Of Guid))
        Dim listOfSetMainGuid As List(Of Guid) = CType(modState.HashTable("DirectoryExtGUID"), List(Of Guid))
        Dim newClassOfServiceNameGuid As Guid = CType(modState.HashTable("ClassOfServiceNameGuid"), Guid)

        Dim dtSetsToProcess As DataSet = Do_ChangeClassOfService_GetSetMngtList(accountNumber, listOfSetMainGuid)
        If dtSetsToProcess IsNot Nothing Then Do_ChangeClassOfService_ProcessSets(dtSetsToProcess, newClassOfServiceNameGuid)
    End Sub

    ''' <summary>
    ''' Returns the sets to change as one table from the set management view, with the switch GUID,
    ''' name and type needed to choose and run a script.
    ''' </summary>
    Private Function Do_ChangeClassOfService_GetSetMngtList(ByVal listOfAccountNumbers As List(Of Guid), ByVal listOfSetMainGuid As List(Of Guid)) As DataSet
        Dim DAOH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DBCB As New DAOHelper.DAOCommandBuilder(DAOH)
        Dim tmpDirLineProp As New Common.Schema.DirectoryLine
        Dim tmpSwitchReelRet As New Common.Schema.View.SetManagementList
        Dim ds As New DataSet
        Dim DBCmd As DbCommand
        Dim listOfItems As String

        ' These column names must match the names that ProcessSets, ChangeCOSInSwitch,
        ' FillScriptParameters and ChangeCOSInDB later use to index each row.
        DBCB.AddRawSQLText("SELECT ")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.GUID, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.DirLinePropGUID, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.Port_Number, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.Number, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.Button_Number, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.Set_Device, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.SwitchGUID, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.Switch, False) & ",")
        DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.SwitchType, False))
        DBCB.AddRawSQLText(" FROM ")
        DBCB.AddRawSQLText(tmpSwitchReelRet.ViewName)
        DBCB.AddRawSQLText(" WHERE ")

        ' Set GUIDs take precedence: when both lists are given, the account list is ignored. The
        ' two lists filter different columns: GUID versus AccountGUID. If both are
        ' Nothing, an exception is thrown before any query runs.
        If listOfSetMainGuid IsNot Nothing Then
            listOfItems = Do_ChangeClassOfService_GetSetMngtList_CreateCVSFromList(listOfSetMainGuid)
            DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.GUID, False) & " IN (" & listOfItems & ")")
        ElseIf listOfAccountNumbers IsNot Nothing Then
            listOfItems = Do_ChangeClassOfService_GetSetMngtList_CreateCVSFromList(listOfAccountNumbers)
            DBCB.AddRawSQLText(tmpSwitchReelRet.Fn(Schema.View.SetManagementList.Fields.AccountGUID, False) & " IN (" & listOfItems & ")")
        Else
            Throw New Utilities.UniqueException("A list of account number guid's or a list of set main guid's are required to perform this action: DirectoryLineProperties.ChangeClassOfService")
        End If

        DBCmd = DBCB.BuildDbCommand(True)
        DAOH.FillDataset(ds, DBCmd)

        '--- Create extra fields to hold class of service values
        If IsDatasetWithRows(ds) Then
            ds.Tables(0).Columns.Add(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString, GetType(System.Guid))
            ds.Tables(0).Columns.Add(Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString, GetType(System.Guid))
        End If


        Return ds
    End Function

    ''' <summary>
    ''' Wraps each GUID in single quotes and separates them with commas, with no trailing comma. For
    ''' example, GUIDs a and b give 'a','b', a single GUID gives 'a', and an empty list gives an
    ''' empty string.
    ''' </summary>
    Private Function Do_ChangeClassOfService_GetSetMngtList_CreateCVSFromList(ByVal list As List(Of Guid)) As String
        Dim sb As New System.Text.StringBuilder
        Dim cnt As Integer

        For cnt = 0 To list.Count - 1
            sb.Append("'" + list.Item(cnt).ToString + "'")
            If cnt <> list.Count - 1 Then
                sb.Append(",")
            End If
        Next

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Starts the change for every row whose switch type is supported; rows of other types are
    ''' logged and skipped without stopping the loop.
    ''' </summary>
    Private Sub Do_ChangeClassOfService_ProcessSets(ByVal setList As DataSet, ByVal newClassOfServiceNameGuid As Guid)
        Dim dtSetMngt As DataSet = setList
        Dim switchReelSchema As New Common.Schema.View.SetManagementList
        Dim dirLinePropGuid As String = ""
        Dim dn As String

        For Each drRow As DataRow In dtSetMngt.Tables(0).Rows
            ' dn is the directory number text and is used only in log messages.
            dn = drRow.Item(switchReelSchema.Fn(Schema.View.SetManagementList.Fields.Number, False)).ToString

            Select Case CInt(drRow.Item(switchReelSchema.Fn(Schema.View.SetManagementList.Fields.SwitchType, False)))

                ' On CS1000_M1, only rows with Button_Number 0 are changed; a row with button 3,
                ' for example, is passed over with nothing logged.
                Case Is = DTO.Table.Switch.SwitchType.CS1000_M1
                    If CInt(drRow.Item(switchReelSchema.Fn(Schema.View.SetManagementList.Fields.Button_Number, False)).ToString) = 0 Then
                        'Run script to Change Class of Service
                        ChangeCOSInSwitch(drRow, DTO.Table.Switch.SwitchType.CS1000_M1, newClassOfServiceNameGuid)
                    End If

                Case Is = DTO.Table.Switch.SwitchType.SL100
                    'Run script to Change Class of Service
                    ChangeCOSInSwitch(drRow, DTO.Table.Switch.SwitchType.SL100, newClassOfServiceNameGuid)

                Case Is = DTO.Table.Switch.SwitchType.CS2100
                    'Run script to change class Of Service
                    ChangeCOSInSwitch(drRow, DTO.Table.Switch.SwitchType.CS2100, newClassOfServiceNameGuid)

                Case Else
                    LogError("COS change for " & dn & " failed", "Attempted to change Class Of Service on " & dn & " in the " & drRow.Item(switchReelSchema.Fn(Schema.View.SetManagementList.Fields.Switch, False)).ToString & " switch this action is currently only support on CS1000_M1, SL100, and CS2100 switches.")
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Runs the change for one set row. It returns the switch's class of service value once a
    ''' script thread has started, or an empty string if any lookup fails, after logging why.
    ''' ProcessSets does not use the return value.
    ''' </summary>
    Private Function ChangeCOSInSwitch(ByVal setMngtRecord As DataRow, ByVal switchType As DTO.Table.Switch.SwitchType, ByVal newClassOfServiceNameGuid As Guid) As String
        Dim scriptName As String = ""
        Dim dn As String = setMngtRecord(Schema.View.SetManagementList.Fields.Number.ToString).ToString
        Dim ds As DataSet
        Dim classOfServiceNameValue As String

        '-- Set script name to run is based on switch type
        Select Case switchType
            Case Is = DTO.Table.Switch.SwitchType.CS1000_M1
                scriptName = "Change_Class_of_Service"
            Case Is = DTO.Table.Switch.SwitchType.CS2100
                scriptName = "Change_Class_Of_Service"
            Case Is = DTO.Table.Switch.SwitchType.SL100
                scriptName = "Change_Class_of_Service"
            Case Else
                Return ""
        End Select

        '-- Get Script
        Dim scriptGuid As Guid = Guid.Empty
        Dim scriptParams As DataSet = Nothing

        ' A result of Guid.Empty means no script row matched both the name and the switch type.
        scriptGuid = GetScriptGuid(scriptName, switchType)

        If scriptGuid <> Guid.Empty Then
            scriptParams = GetScriptParameters(scriptGuid)
        Else
            LogError("COS change for " & dn & " failed", "Attempted change Class Of Service on " & dn & " failed.  The script to run the COS for " & switchType.ToString & " switch could not be found.")
            Return ""
        End If

        If scriptParams Is Nothing Then
            LogError("COS change for " & dn & " failed", "Attempted change Class Of Service on " & dn & " failed.  The script parameters to run the COS for " & switchType.ToString & " switch could not be found.")
            Return ""
        Else
            '-- Creating transaction GUID
            Dim actionQueueGUID As Guid = Guid.NewGuid

            '-- Retriving GUID of switch where need to change the Class Of Service
            Dim switchGuid As Guid = setMngtRecord(Schema.View.SetManagementList.Fields.SwitchGUID.ToString)
            Dim scriptParamsToRun As DataTable

            '-- Get the Class of Service field Value using the Switch GUID and the Class Of Service Name GUID selected from the user
            classOfServiceNameValue = ""
            Dim newClassOfServiceGuid As Guid
            ' The switch GUID comes from the row and the name GUID from the user's choice. The
            ' first matching SwitchClassOfService row supplies both the value sent to the switch
            ' and that row's own GUID.
            ds = GetClassOfServiceForSwitch(newClassOfServiceNameGuid, switchGuid)
            If IsDatasetWithRows(ds) Then
                classOfServiceNameValue = ds.Tables(0).Rows(0).Item(Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString).ToString
                newClassOfServiceGuid = New Guid(ds.Tables(0).Rows(0).Item(Schema.SwitchClassOfService.Fields.GUID.ToString).ToString)

                ' Both GUIDs are stored on the row now, but they reach DirectoryLineProperties
                ' only after the script reports success, through ChangeCOSInDB.
                setMngtRecord(Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString) = newClassOfServiceNameGuid
                setMngtRecord(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString) = newClassOfServiceGuid

            Else
                LogError("COS change for " & dn & " failed", "Attempted change Class Of Service on " & dn & " failed.  The Class of Service Name is not correctly setup on the " & setMngtRecord(Schema.View.SetManagementList.Fields.Switch.ToString).ToString & " switch. Go into the switch and setup the Class of Services.")
                Return ""
            End If

            ' A matching row whose Class_Of_Service is empty or null counts as a mapping problem
            ' and stops the change for this set.
            If classOfServiceNameValue = "" Then
                LogError("COS change for " & dn & " failed", "Attempted change Class Of Service on " & dn & " failed.  The Class of Service Name is not correctly mapped to the class of service for the " & setMngtRecord(Schema.View.SetManagementList.Fields.Switch.ToString).ToString & " switch. Go into the switch and select the correct Class of Service Name.")
                Return ""
            End If

            '-- Fill the Script Parameters should always be the very last thing done.
            '-- If you add new changes then you should add the changes most likely  above this
            scriptParamsToRun = FillScriptParameters(scriptParams.Tables(0), setMngtRecord, actionQueueGUID, switchType, classOfServiceNameValue)

            '-- Processing script
            Dim successMessage As String = "COS change for " & dn & " succeeded it was changed to: " & classOfServiceNameValue
            Dim failureMessage As String = "COS change for " & dn & " failed because of a script related error."
            ' actionQueueGUID is the RequestGUID on every parameter row and is also the request
            ' GUID given to the thread. The thread also gets this DAO's privileges, the two
            ' messages and the set row, which match the parameters of ScriptProcessComplete,
            ' passed as its callback.
            Dim proc As New ProcessScriptThread(actionQueueGUID, scriptGuid, switchGuid, scriptParamsToRun, m_UserPrivs, AddressOf Me.ScriptProcessComplete, successMessage, failureMessage, setMngtRecord)
            Dim oThread As New Threading.Thread(AddressOf proc.Run)
            ' The thread is never joined, so this method returns at once; as a background thread,
            ' it does not keep the process alive if the process exits.
            oThread.IsBackground = True
            oThread.Start()

            Return classOfServiceNameValue

        End If


    End Function

    ''' <summary>
    ''' Writes one ServiceExceptionLog row through that DAO's Do_Insert, with System and Action both
    ''' set to Change COS. Successful changes are logged this way too, because ScriptProcessComplete
    ''' uses it for both outcomes.
    ''' </summary>
    Private Sub LogError(ByVal message As String, ByVal description As String)
        Dim modState As New Utilities.ModelState("ServiceExceptionLog.INSERT.BEGIN")
        Dim serExcSchema As New Schema.ServiceExceptionLog
        Dim serExc As New ServiceExceptionLog()


        modState.HashTable(serExcSchema.Fn(Schema.ServiceExceptionLog.Fields.System, False)) = "Change COS"
        modState.HashTable(serExcSchema.Fn(Schema.ServiceExceptionLog.Fields.Action, False)) = "Change COS"
        modState.HashTable(serExcSchema.Fn(Schema.ServiceExceptionLog.Fields.Message, False)) = message
        modState.HashTable(serExcSchema.Fn(Schema.ServiceExceptionLog.Fields.Description, False)) = description
        modState.HashTable(serExcSchema.Fn(Schema.ServiceExceptionLog.Fields.Description, False)) = ""

        serExc.Do_Insert(modState)
    End Sub

    ''' <summary>
    ''' Only FinishedSuccessful updates the database; any other status logs the failure message and
    ''' leaves DirectoryLineProperties unchanged.
    ''' </summary>
    Friend Sub ScriptProcessComplete(ByVal scriptStatus As DTO.Table.SwitchRequest.ProcessStatus, ByVal successMessage As String, ByVal failureMessage As String, ByVal databaseRowToUpdateWhenFinished As DataRow)
        Select Case scriptStatus
            Case Is = DTO.Table.SwitchRequest.ProcessStatus.FinishedSuccessful
                ChangeCOSInDB(databaseRowToUpdateWhenFinished)
                LogError("COS change success", successMessage)
            Case Else
                LogError("COS change failed", failureMessage)
        End Select

    End Sub

    ''' <summary>
    ''' Builds the name/value rows the switch script receives, all tagged with the same request
    ''' GUID: LEN from Port_Number, Class_Of_Service from the switch value, and SetType from
    ''' Set_Device. SL100 and CS2100 also get BtnPos from Button_Number, so a CS1000_M1 request has
    ''' three rows and the other two types have four.
    ''' </summary>
    Private Function FillScriptParameters(ByVal scriptParams As DataTable, ByVal setMngtRecord As DataRow, ByVal switchRequest As Guid, ByVal switchType As DTO.Table.Switch.SwitchType, ByVal newClassOfServcie As String) As DataTable
        Dim switchRequestParmSchema As New Common.Schema.SwitchRequestParameter
        Dim scriptParamters As New DataTable
        scriptParamters.Columns.AddRange(New DataColumn() {New DataColumn(Common.Schema.SwitchRequestParameter.Fields.RequestGUID.ToString, GetType(System.Guid)), _
                                                      New DataColumn(Common.Schema.SwitchRequestParameter.Fields.Parameter_Name.ToString, GetType(System.String)), _
                                                      New DataColumn(Common.Schema.SwitchRequestParameter.Fields.Parameter_Value.ToString, GetType(System.String))})

        Dim row As DataRow = scriptParamters.NewRow

        'SwitchRequestGuid 
        row(Common.Schema.SwitchRequestParameter.Fields.RequestGUID.ToString) = switchRequest
        'Name
        row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Name.ToString) = "LEN"
        'Value
        row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Value.ToString) = setMngtRecord(Schema.View.SetManagementList.Fields.Port_Number.ToString).ToString
        scriptParamters.Rows.Add(row)

        ' Each parameter needs a new DataRow, because adding a row that already belongs to the
        ' table throws.
        row = scriptParamters.NewRow

        'Add Name/Value    "Class_Of_Service","ClassOfServiceValuehere1"
        'SwitchRequestGuid 
        row(Common.Schema.SwitchRequestParameter.Fields.RequestGUID.ToString) = switchRequest
        'Name
        row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Name.ToString) = "Class_Of_Service"
        'Value
        row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Value.ToString) = newClassOfServcie
        scriptParamters.Rows.Add(row)

        row = scriptParamters.NewRow

        'Add Name/Value    "SetType","1"
        'SwitchRequestGuid 
        row(Common.Schema.SwitchRequestParameter.Fields.RequestGUID.ToString) = switchRequest
        'Name
        row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Name.ToString) = "SetType"
        'Value
        row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Value.ToString) = setMngtRecord(Schema.View.SetManagementList.Fields.Set_Device.ToString).ToString
        scriptParamters.Rows.Add(row)

        If switchType = DTO.Table.Switch.SwitchType.SL100 Or switchType = DTO.Table.Switch.SwitchType.CS2100 Then
            row = scriptParamters.NewRow

            'Add Name/Value                                  "BtnPos","1"
            'SwitchRequestGuid 
            row(Common.Schema.SwitchRequestParameter.Fields.RequestGUID.ToString) = switchRequest
            'Name
            row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Name.ToString) = "BtnPos"
            'Value
            row(Common.Schema.SwitchRequestParameter.Fields.Parameter_Value.ToString) = setMngtRecord(Schema.View.SetManagementList.Fields.Button_Number.ToString).ToString
            scriptParamters.Rows.Add(row)
        End If

        Return scriptParamters
    End Function

    ''' <summary>
    ''' Looks up the class of service that a switch maps to a class of service name, with both GUIDs
    ''' bound as parameters; the caller reads only the first row.
    ''' </summary>
    Private Function GetClassOfServiceForSwitch(ByVal classOfServiceNameGuid As Guid, ByVal switchGuid As Guid) As DataSet
        Dim DAOH As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim DBCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAOH)
        Dim DBCmd As DbCommand
        Dim ds As New DataSet
        Dim switchCOSSchema As New Common.Schema.SwitchClassOfService

        ' Build command text 
        DBCB.AddRawSQLText("SELECT ")
        DBCB.AddRawSQLText(switchCOSSchema.Fn(Common.Schema.SwitchClassOfService.Fields.Class_Of_Service, False) & ",")
        DBCB.AddRawSQLText(switchCOSSchema.Fn(Common.Schema.SwitchClassOfService.Fields.GUID, False))
        DBCB.AddRawSQLText(" FROM ")
        DBCB.AddRawSQLText(switchCOSSchema.TableName)
        DBCB.AddRawSQLText(" WHERE ")
        DBCB.AddSQLExpression(switchCOSSchema.Fn(Common.Schema.SwitchClassOfService.Fields.SwitchGUID, False), "=", switchGuid, DbType.Guid)
        DBCB.AddRawSQLText(" AND ")
        DBCB.AddSQLExpression(switchCOSSchema.Fn(Common.Schema.SwitchClassOfService.Fields.NameGuid, False), "=", classOfServiceNameGuid, DbType.Guid)

        ' Do the fill
        DBCmd = DBCB.BuildDbCommand(True)
        DAOH.FillDataset(ds, DBCmd)

        Return ds

    End Function

    ''' <summary>
    ''' Finds the script whose name and switch type both match. ExecuteScalar returns the first
    ''' column of the first row, so with several matches the first one returned wins; with no match
    ''' the result is Nothing and Guid.Empty is returned.
    ''' </summary>
    Private Function GetScriptGuid(ByVal scriptName As String, ByVal switchType As DTO.Table.Switch.SwitchType) As Guid
        Dim DAOH As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim DBCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAOH)
        Dim SelectDBCmd As DbCommand
        Dim Scripts As New Schema.SwitchScriptMain
        Dim scriptGUID As Guid = Guid.Empty

        ' Build command text 

        DBCB.AddRawSQLText("SELECT " & Scripts.Fn(Schema.SwitchScriptMain.Fields.GUID, False))

        DBCB.AddRawSQLText(" FROM ")
        DBCB.AddRawSQLText(Scripts.TableName)
        DBCB.AddRawSQLText(" WHERE ")

        ' add in query condition
        DBCB.AddSQLExpression(Scripts.Fn(Schema.SwitchScriptMain.Fields.Script_Name, False), "=", scriptName, DbType.String)

        DBCB.AddRawSQLText(" AND ")

        ' add in another query condition
        DBCB.AddSQLExpression(Scripts.Fn(Schema.SwitchScriptMain.Fields.SwitchType, False), "=", CInt(switchType), DbType.Int32)
        ' Build the DBCommand from the SelectBuilder
        SelectDBCmd = DBCB.BuildDbCommand(True)

        'Run query
        Dim result As Object = DAOH.DB.ExecuteScalar(SelectDBCmd)

        'Return script GUID
        If Not (result Is Nothing) Then scriptGUID = result

        Return scriptGUID

    End Function

    ''' <summary>
    ''' Loads every parameter row defined for the script into the first table of a new DataSet,
    ''' which ChangeCOSInSwitch passes on to FillScriptParameters.
    ''' </summary>
    Private Function GetScriptParameters(ByVal scriptGuid As Guid) As DataSet
        Dim DAOH As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim DBCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAOH)
        Dim DBCmd As DbCommand
        Dim switchScriptParameters As New Common.Schema.SwitchScriptParameter
        Dim ds As New DataSet

        ' Build command text 
        DBCB.AddRawSQLText("SELECT * ")
        DBCB.AddRawSQLText(" FROM ")
        DBCB.AddRawSQLText(switchScriptParameters.TableName)
        DBCB.AddRawSQLText(" WHERE ")
        DBCB.AddSQLExpression(switchScriptParameters.Fn(Common.Schema.SwitchScriptParameter.Fields.SwitchScriptMainGUID, False), "=", scriptGuid, DbType.Guid)

        ' Do the fill
        DBCmd = DBCB.BuildDbCommand(True)
        DAOH.FillDataset(ds, DBCmd)

        Return ds

    End Function

    ''' <summary>
    ''' Writes the class of service GUID and name GUID stored on the set row into the
    ''' DirectoryLineProperties row given by the view's DirLinePropGUID, and returns True if at
    ''' least one row changed. It depends on ChangeCOSInSwitch having filled the two added columns;
    ''' an empty value there makes New Guid throw.
    ''' </summary>
    Private Function ChangeCOSInDB(ByVal setMngtRecord As DataRow) As Boolean
        Dim DAOH As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim DBCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DAOH)
        Dim DBCmd As DbCommand
        Dim updateCount As Integer
        Dim dirLineProp As New Common.Schema.DirectoryLineProperties
        Dim ClassOfServie As Guid = New Guid(setMngtRecord(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString).ToString)
        Dim ClassOfServiceNameGuid As Guid = New Guid(setMngtRecord(Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString).ToString)

        'Build Command text
        DBCB.AddRawSQLText("Update " & dirLineProp.TableName)
        DBCB.AddRawSQLText(" SET ")

        DBCB.AddSQLExpression(dirLineProp.Fn(Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID, False), "=", ClassOfServie, DbType.Guid)
        DBCB.AddRawSQLText(" , ")
        DBCB.AddSQLExpression(dirLineProp.Fn(Common.Schema.DirectoryLineProperties.Fields.COSNameGUID, False), "=", ClassOfServiceNameGuid, DbType.Guid)
        DBCB.AddRawSQLText(" WHERE ")
        DBCB.AddSQLExpression(dirLineProp.Fn(Common.Schema.DirectoryLineProperties.Fields.GUID, False), "=", CType(setMngtRecord(Schema.View.SetManagementList.Fields.DirLinePropGUID.ToString), Guid), DbType.Guid)

        DBCmd = DBCB.BuildDbCommand(True)

        'Run command
        updateCount = DAOH.DB.ExecuteNonQuery(DBCmd)

        Return updateCount > 0
    End Function

    Private Sub Do_ChangeClassOfRestriction(ByVal p_modelState As Utilities.ModelState)
    End Sub

    ''' <summary>
    ''' Takes the connection and transaction from the model state before calling the base delete, so
    ''' the base operation can use the caller's connection and transaction; DoInsert and DoUpdate do
    ''' the same.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        Me.Transaction = CType(p_ModelState.HashTable.Item("DBTransaction"), System.Data.Common.DbTransaction)
        Me.Connection = CType(p_ModelState.HashTable.Item("DBConnection"), System.Data.Common.DbConnection)

        MyBase.DoDelete(p_ModelState)
    End Sub

    ''' <summary>
    ''' Builds the insert/update display schema filtered by the user's privileges and copies each
    ''' table into the caller's DataSet. Copy is needed because a DataTable that already belongs to
    ''' one DataSet cannot be added to another.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        Dim dispBuild As New DisplayBuilderHelper
        Dim dsDisplay As DataSet = dispBuild.BuildDisplaySchemaByUserPrivileges(p_modelState, "DirectoryLineProperties.InsertUpdate", m_UserPrivs, Nothing)
        For Each odt As DataTable In dsDisplay.Tables
            ds.Tables.Add(odt.Copy)
        Next
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        Me.Transaction = CType(p_modelState.HashTable.Item("DBTransaction"), System.Data.Common.DbTransaction)
        Me.Connection = CType(p_modelState.HashTable.Item("DBConnection"), System.Data.Common.DbConnection)

        MyBase.DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' Searches DirectoryLineProperties by the GUIDs of the rows already in the DirectoryLine
    ''' table, joined with Or, so each line matches the properties row with the same GUID. When
    ''' there are no DirectoryLine rows, a single Guid.Empty item keeps the search group from being
    ''' empty.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        Dim AccountNumberGuid As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

        For Each dsRow As DataRow In ds.Tables("DirectoryLine").Rows
            AccountNumberGuid.AddItemToSearch(New Utilities.Search.Item(Common.Schema.DirectoryLineProperties.Fields.GUID.ToString, "=", dsRow.Item(Common.Schema.DirectoryLine.Fields.GUID.ToString), DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        Next
        If ds.Tables("DirectoryLine").Rows.Count = 0 Then
            AccountNumberGuid.AddItemToSearch(New Utilities.Search.Item(Common.Schema.DirectoryLineProperties.Fields.GUID.ToString, "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If

        Dim dispBuild As New DisplayBuilderHelper
        Dim Group As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        Group.AmbiguousParentSearchGuid = CType(p_modelState.HashTable.Item("Ambiguous_GUID"), Guid)

        Dim dsDisplay As DataSet = dispBuild.BuildDisplayDataByUserPrivileges("DirectoryLineProperties.InsertUpdate", m_UserPrivs, AccountNumberGuid, Nothing, Group, ds, p_modelState, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' After the same connection and transaction handoff, it calls DoUpdate_UpdateData with True
    ''' instead of the base DoUpdate.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        Me.Transaction = CType(p_modelState.HashTable.Item("DBTransaction"), System.Data.Common.DbTransaction)
        Me.Connection = CType(p_modelState.HashTable.Item("DBConnection"), System.Data.Common.DbConnection)

        DoUpdate_UpdateData(p_modelState, True)
    End Sub

    ''' <summary>
    ''' Builds the drop-downs for the insert/update display into ds, with switchGuid set as the
    ''' search group's ambiguous parent GUID.
    ''' </summary>
    Public Sub GetDropDowns(ByVal ds As DataSet, ByVal switchGuid As Guid, ByVal p_modelState As Utilities.ModelState)
        Dim DirLineProp As New Common.Schema.DirectoryLineProperties
        Dim dd As New DropDowns(ds, DirLineProp.TableName, m_UserPrivs, p_modelState)
        Dim grpSearch As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        grpSearch.AmbiguousParentSearchGuid = switchGuid
        dd.BuildDropDown("DirectoryLineProperties.InsertUpdate", DirLineProp, Nothing, grpSearch, p_modelState, Nothing, False)

    End Sub

    ''' <summary>
    ''' Being Shared, it needs no instance. It sets Switch_Hunt_Group on one DirectoryLineProperties
    ''' row found by GUID and returns the number of rows affected, which is 0 when no row has that
    ''' GUID; the Using block disposes the command.
    ''' </summary>
    Public Overloads Shared Function UpdateDirLineProp(ByVal dirLinePropGUID As System.Guid, ByVal huntGroupName As String) As Integer
        Dim dao As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing), rowsAffected As Integer
        Dim dbCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)

        dbCB.AddRawSQLText("UPDATE ")
        dbCB.AddRawSQLText("DirectoryLineProperties")
        dbCB.AddRawSQLText(" SET ")
        dbCB.AddSQLExpression(Common.Schema.DirectoryLineProperties.Fields.Switch_Hunt_Group.ToString, "=", huntGroupName, DbType.String)
        dbCB.AddRawSQLText(" WHERE ")
        dbCB.AddSQLExpression(Common.Schema.DirectoryLineProperties.Fields.GUID.ToString, "=", dirLinePropGUID, DbType.Guid)

        Using updateCmd As DbCommand = dbCB.BuildDbCommand(True)
            rowsAffected = dao.DB.ExecuteNonQuery(updateCmd)
        End Using

        Return rowsAffected

    End Function

#End Region


End Class
