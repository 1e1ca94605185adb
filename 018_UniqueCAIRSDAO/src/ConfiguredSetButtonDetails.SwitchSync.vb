' Pulls the set-button records that a switch sync has flagged for one set type and applies each
' one according to its recorded state. Each record is then marked in sync or in error, and missing
' set-main assignment records are added at the end. Do_PerformSync drives the run: it reads the
' set type and switch GUIDs from the model state's hash table, fetches the rows through
' SwitchSync, and passes each row, along with shared lookup and command objects, to one of three
' per-state handlers. SyncCommands and CompareAndSyncCommands are disposable bundles of prepared,
' parameterized database commands. Each nested command class builds its SQL once in its
' constructor; callers set its GUID properties and execute it repeatedly for the length of one
' run. The rest of the class configures the base DAO and makes the telephone number optional on
' insert.
Imports System.Guid
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

''' <summary>
''' Inherits DAOBase, which gets its sort fields, source view schema and display names from Settings
''' through the constructor below.
''' </summary>
Public Class ConfiguredSetButtonDetails
    Inherits Unique.CAIRS.DAO.DAOBase

#Region "Data Sync Member Variables"
    ''' <summary>
    ''' Log helper for the current sync run. Do_PerformSync replaces it on every call, either with a
    ''' new helper or with the caller's, so it only reflects the latest run.
    ''' </summary>
    Private m_ServiceLogHelper As Helpers.DAOCore.Log.ServiceLogHelper
#End Region

#Region "Constructors"

    Public Sub New()
        ' Settings has to be Shared because Visual Basic does not allow instance members in the
        ' argument to MyBase.New, which runs before the instance is initialized.
        MyBase.New(Settings())
    End Sub

#End Region 'Constructors

#Region "  Settings  "

    ''' <summary>
    ''' Builds the helper that configures the base DAO: the actions object, the name this DAO is
    ''' known by, the sort fields, the source view schema and the display names for list and
    ''' insert/update.
    ''' </summary>
    Private Shared Function Settings() As Unique.CAIRS.DAO.DAOBase.DAOBaseHelper
        'Create DaoBaseHelper class
        Dim m_daoHelper As New Unique.CAIRS.DAO.DAOBase.DAOBaseHelper(New Common.Actions.ConfiguredSetButtonDetails, "ConfiguredSetButtonDetails")
        With m_daoHelper
            ' Rows sort first by the SetMain set type GUID and then by the button's
            ' port-appearance position.
            .PrimarySortField = Schema.SetMain.Fields.SetTypeGUID.ToString
            .SecondarySortField = Schema.SetButton.Fields.PortAppearance_Position.ToString
            ' Data is read through the ConfiguredSetButtonDetails view schema rather than a single
            ' table schema.
            .SourceSchema = New Schema.View.ConfiguredSetButtonDetails
            .Displays.InsertUpdate = "ConfiguredSetButtonDetails.InsertUpdate"
            .Displays.List = "ConfiguredSetButtonDetails.List"
        End With
        Return m_daoHelper
    End Function

#End Region '  Settings  -

#Region " CustomActionKeyManagement "

    ''' <summary>
    ''' Routes custom action keys. Only the PerformSync key is handled here; it runs a sync with the
    ''' privileges already held in m_UserPrivs, a fresh log helper and auto-update off, so
    ''' not-in-switch rows are processed too. Every other key falls through to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "ConfiguredSetButtonDetails.UPDATE.PerformSync" : Do_PerformSync(p_modelState, m_UserPrivs, Nothing, False)
            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
#End Region

#Region " DoCustomInsertLogic "
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        ' The base insert setup runs before the telephone column is relaxed.
        MyBase.DoInsertBegin(p_modelState)
        'Telephone number - Optional 
        Dim m_dataSet As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim m_dataTable As DataTable = m_dataSet.Tables(0)
        ' If the view's telephone number column is missing from the table, the Columns lookup
        ' returns Nothing and SetColumnAsOptional fails on it.
        SetColumnAsOptional(m_dataTable.Columns(Schema.View.ConfiguredSetButtonDetails.SpecialFields.TelephoneNumber.ToString))
    End Sub
    ''' <summary>
    ''' Makes a column optional on two levels: AllowDBNull lets the DataTable hold DBNull in it, and
    ''' the Display.Properties flag marks it as not required. Both are set so the data and display
    ''' rules agree.
    ''' </summary>
    Private Sub SetColumnAsOptional(ByVal dc As System.Data.DataColumn)
        dc.AllowDBNull = True
        Display.Properties.ColumnRequired(dc) = False
    End Sub

#End Region

#Region "  PERFORM ASSIGNMENT SYNC (HostTerms.ToSwitch)"
    ''' <summary>
    ''' Syncs all flagged ConfiguredSetDataSync records for one set type. The "GUID" (set type) and
    ''' "SwitchGUID" hash table keys are required; "SwitchDataSync.RecordsToSync" is optional and
    ''' selects which records are fetched and in what order. A passed processHelper is reused for
    ''' logging, otherwise a new one is built. isAutoUpdate True skips rows that are not in the
    ''' switch. Per-row failures are caught and recorded, so one bad row does not stop the run.
    ''' </summary>
    Public Sub Do_PerformSync(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Privileges, Optional ByVal processHelper As Helpers.DAOCore.Log.ServiceLogHelper = Nothing, Optional ByVal isAutoUpdate As Boolean = False)
        'SwitchSync Set Type GUID
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If 'switch GUID

        If Not p_modelState.HashTable.Contains("SwitchGUID") Then
            Throw New NullReferenceException("SwitchGUID is a required field")
        End If

        'Get records to sync
        Dim syncTypes As DTO.Table.SwitchSyncProject.RecordsToSync = Nothing
        ' When the key is absent, syncTypes keeps the Nothing assigned above. That value decides
        ' both the sort order below and what GetRecordsToSync is asked for.
        If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then
            syncTypes = CType(p_modelState.HashTable.Item("SwitchDataSync.RecordsToSync"), DTO.Table.SwitchSyncProject.RecordsToSync)
        End If

        ' Only a newly built helper gets the "Data Sync" process name. It is written into the same
        ' model state just before that helper is constructed from it. A caller-supplied helper
        ' keeps whatever it already has.
        If (processHelper Is Nothing) Then
            p_modelState.HashTable("ServiceManagerProcessesName") = "Data Sync"
            m_ServiceLogHelper = New Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, Nothing, True)
        Else
            m_ServiceLogHelper = processHelper
        End If
        'SwitchSync Set Type GUID
        Dim setTypeGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        'Assign Privs
        m_UserPrivs = p_userPrivs

        'Sort order of the records to sync
        Dim m_sql As String = String.Empty
        ' Out-of-sync runs sort on the _CAIRS-suffixed columns: descending for port, position and
        ' appearance number, then ascending for function key. Every other mode sorts ascending on
        ' the plain columns, with function key placed before appearance number. With RecordsToSync
        ' unset, for example, the string is the four plain names joined by commas in that second
        ' order.
        If (syncTypes = DTO.Table.SwitchSyncProject.RecordsToSync.Out_of_Sync_Records) Then
            m_sql = $"{Schema.SetMain.Fields.PortGUID.ToString}_CAIRS DESC," &
                    $"{Schema.SetButton.Fields.PortAppearance_Position.ToString}_CAIRS DESC," &
                    $"{Schema.SetButton.Fields.PortAppearance_Number.ToString}_CAIRS DESC," &
                    $"{Schema.SetButton.Fields.FunctionKey.ToString}_CAIRS"
        Else
            m_sql = $"{Schema.SetMain.Fields.PortGUID.ToString}," &
                    $"{Schema.SetButton.Fields.PortAppearance_Position.ToString}," &
                    $"{Schema.SetButton.Fields.FunctionKey.ToString}," &
                    $"{Schema.SetButton.Fields.PortAppearance_Number.ToString}"
        End If
        ' Fetches this set type's rows from the ConfiguredSetDataSync store, ordered by m_sql and
        ' filtered by syncTypes. Each row must carry the Record_State, GUID and Status columns
        ' read in the loop.
        Dim dt As DataTable = SwitchSync.GetRecordsToSync(setTypeGUID, "ConfiguredSetDataSync", m_sql, syncTypes)
        Dim m_SwitchGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchGUID"))

        Dim sw As Stopwatch

        ' One stopwatch serves the whole method. It is reset per row and runs only around the
        ' handler call, so the logged time excludes the state marking.
        sw = New Stopwatch

        ' The feature lookup and both command bundles are opened once and shared by every row, so
        ' their prepared commands are reused. The Using blocks dispose them in reverse order after
        ' the loop and before the assignment step, including when an exception escapes.
        Using m_SwitchFeatureData As New SwitchFeaturesDetailed.FeatureLookup
            ' False makes the bundle's virtual-button key command select the MIN button number
            ' rather than the MAX.
            Using syncCmds As New SyncCommands(False)
                Using compareAndSyncCmds As New CompareAndSyncCommands
                    ' The row count is logged before any row is touched. A count of zero skips the
                    ' loop and goes straight to the assignment step.
                    m_ServiceLogHelper.UpdateMessage("Begin Import " & dt.Rows.Count & " Records", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
                    'Iterate and Sync Based on Record State
                    Dim SetSyncNotInCairs As New SetSync_NotInCAIRS(Me)
                    Dim SetSyncNotInSwitch As New SetSync_NotInSwitch(Me)
                    Dim SetSyncOutOfSync As New SetSync_OutOfSync(Me)
                    Dim SetSyncSharedProcs As New SetSync_SharedProcs(Me)
                    Dim SetLoader As New DataLoader.SetManagement.SetLoader(Me)

                    ' Rows are handled strictly in the fetched order, so the sort string above
                    ' decides which record is applied first.
                    For Row As Integer = 0 To dt.Rows.Count - 1
                        'Create the feature data to sync.
                        Try

                            ' The reset sits at the top of the Try, so a row that failed
                            ' mid-measurement does not carry its time into the next row.
                            sw.Reset()
                            ' Record_State is read with CInt and compared with
                            ' SwitchSyncRecordState. A row that matches none of the three branches
                            ' is not processed but is still marked in sync below.
                            If CInt(dt.Rows(Row)("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS Then
                                'No need to Do anything but send to Set Sync.  Set Sync will call Assignment Sync
                                sw.Start()
                                ' Not-in-CAIRS rows need the switch feature lookup but not the
                                ' compare commands.
                                SetSyncNotInCairs.DoNotInCAIRS(SetSyncSharedProcs, dt.Rows(Row), syncCmds, m_SwitchFeatureData, m_ServiceLogHelper, SetLoader)
                                sw.Stop()
                                Dim elapsed As Long = sw.ElapsedMilliseconds
                                ' Row + 1 makes the logged record number one-based: the first row
                                ' is logged as Record 1.
                                m_ServiceLogHelper.UpdateMessage("DoNotInCAIRS Import, Record " & (Row + 1) & " Elapsed: " & elapsed, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
                            ElseIf CInt(dt.Rows(Row)("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch Then
                                ' In auto-update mode, rows missing from the switch are left
                                ' untouched. Continue For jumps past SetRecordToInSync, so these
                                ' rows keep their current state for a later run.
                                If isAutoUpdate Then
                                    Continue For
                                End If
                                'No need to Do anything but send to Set Sync.  Set Sync will call Assignment Sync
                                sw.Start()
                                ' Not-in-switch rows use neither the feature lookup nor the
                                ' compare commands.
                                SetSyncNotInSwitch.DoNotInSwitch(SetSyncSharedProcs, dt.Rows(Row), syncCmds, m_ServiceLogHelper, SetLoader)
                                sw.Stop()
                                Dim elapsed As Long = sw.ElapsedMilliseconds
                                m_ServiceLogHelper.UpdateMessage("DoNotInSwitch Import, Record " & (Row + 1) & " Elapsed: " & elapsed, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
                            ElseIf CInt(dt.Rows(Row)("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync Then
                                'No need to Do anything but send to Set Sync.  Set Sync will call Assignment Sync
                                sw.Start()
                                ' Only out-of-sync rows receive CompareAndSyncCommands, whose
                                ' query returns the base set types for a set device on a switch.
                                SetSyncOutOfSync.DoOutOfSync(SetSyncSharedProcs, dt.Rows(Row), syncCmds, compareAndSyncCmds, m_SwitchFeatureData, m_ServiceLogHelper, SetLoader)
                                sw.Stop()
                                Dim elapsed As Long = sw.ElapsedMilliseconds
                                m_ServiceLogHelper.UpdateMessage("DoOutOfSync Import, Record " & (Row + 1) & " Elapsed: " & elapsed, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
                            End If
                            'Set in sync
                            SwitchSync.SetRecordToInSync(GuidHelper.ObjectToGuid(dt.Rows(Row)("GUID")), "ConfiguredSetDataSync")
                        Catch ex As Exception
                            Dim sResults As String
                            ' The error text is appended to any existing status. Status "Port
                            ' busy" with message "Timeout" gives "Port busy;EXCEPTION: Timeout"; a
                            ' DBNull status gives just "EXCEPTION: Timeout".
                            If dt.Rows(Row)("Status") Is DBNull.Value Then
                                sResults = "EXCEPTION: " & ex.Message
                            Else
                                sResults = dt.Rows(Row)("Status").ToString & ";" & "EXCEPTION: " & ex.Message
                            End If
                            ' This call is not itself guarded. An exception from it ends the loop
                            ' and propagates, and the Using blocks still dispose the commands on
                            ' the way out.
                            SwitchSync.SetRecordToError(GuidHelper.ObjectToGuid(dt.Rows(Row)("GUID")), "ConfiguredSetDataSync", sResults)
                        End Try

                    Next
                End Using
            End Using
        End Using
        ' Runs once, after all rows and outside the Using blocks. It is timed separately and still
        ' runs when every row was caught as an error.
        sw.Reset()
        sw.Start()

        Dim assignment As New Assignment
        ' Works on a separate Assignment instance and does not use the sync commands, which are
        ' already disposed at this point.
        assignment.AddMissingSetMainAssignmentRecords()
        sw.Stop()
        Dim time As Long = sw.ElapsedMilliseconds

        ' Both lines go to whichever helper was chosen at the start, at Diagnostic level, so the
        ' caller's helper sees them when one was passed in.
        m_ServiceLogHelper.UpdateMessage("Added Assignment Records, Elapsed: " & time, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
        m_ServiceLogHelper.UpdateMessage("End Import", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Diagnostic)
    End Sub
#End Region

    '  _SYNC ONLY COMMANDS

    Friend Class SyncCommands
        Implements IDisposable

        ''' <summary>
        ''' Creates all nine prepared commands up front, each opening its own DAOHelper. maxKEY
        ''' reaches only the virtual-button key command, where True selects MAX and False selects
        ''' MIN. The bundle is built once per sync run and handed to the state handlers, which set
        ''' parameters and execute as they need.
        ''' </summary>
        Public Sub New(maxKEY As Boolean)
            m_SwitchTypeFromSwitchCommand = New SwitchTypeFromSwitchCommand
            m_SetMainGUIDFromSetMainCommand = New SetMainGUIDFromSetMainCommand
            m_PortTypeFromPortBySwitchCommand = New PortTypeFromPortBySwitchCommand
            m_DirLineGUIDFromDirectoryLineCommand = New DirLineGUIDFromDirectoryLineCommand
            m_DeleteSetButtonFeaturesCommand = New DeleteSetButtonFeaturesCommand
            m_SetExistCommand = New SetExistCommand()
            m_SetTypeBySwitchCommand = New SetTypeBySwitchCommand()
            m_PrimaryKeyFromSetTypeVirtualButtonCommand = New PrimaryKeyFromSetTypeVirtualButtonCommand(maxKEY)
            m_DirectoryNumberFromDirectoryLineCommand = New DirectoryNumberFromDirectoryLineCommand()
        End Sub
        ''' <summary>
        ''' Each field owns one command. Dispose releases it and sets it to Nothing.
        ''' </summary>
        Private m_DirectoryNumberFromDirectoryLineCommand As DirectoryNumberFromDirectoryLineCommand

        Private m_SwitchTypeFromSwitchCommand As SwitchTypeFromSwitchCommand

        Private m_SetMainGUIDFromSetMainCommand As SetMainGUIDFromSetMainCommand

        Private m_PortTypeFromPortBySwitchCommand As PortTypeFromPortBySwitchCommand

        Private m_DirLineGUIDFromDirectoryLineCommand As DirLineGUIDFromDirectoryLineCommand
        Private m_DeleteSetButtonFeaturesCommand As DeleteSetButtonFeaturesCommand
        Private m_SetExistCommand As SetExistCommand
        Private m_SetTypeBySwitchCommand As SetTypeBySwitchCommand
        Private m_PrimaryKeyFromSetTypeVirtualButtonCommand As PrimaryKeyFromSetTypeVirtualButtonCommand

        ''' <summary>
        ''' These accessors hand out the same shared instance on every call and return Nothing after
        ''' Dispose. A caller that disposed one would leave the bundle holding a disposed command.
        ''' </summary>
        Public ReadOnly Property DirectoryNumberFromDirectoryLine() As DirectoryNumberFromDirectoryLineCommand
            Get
                Return m_DirectoryNumberFromDirectoryLineCommand
            End Get
        End Property

        Public ReadOnly Property SwitchTypeFromSwitch() As SwitchTypeFromSwitchCommand
            Get
                Return m_SwitchTypeFromSwitchCommand
            End Get
        End Property

        Public ReadOnly Property SetMainGUIDFromSetMain() As SetMainGUIDFromSetMainCommand
            Get
                Return m_SetMainGUIDFromSetMainCommand
            End Get
        End Property

        Public ReadOnly Property PortTypeFromPortBySwitch() As PortTypeFromPortBySwitchCommand
            Get
                Return m_PortTypeFromPortBySwitchCommand
            End Get
        End Property
        Public ReadOnly Property DirLineGUIDFromDirectoryLine() As DirLineGUIDFromDirectoryLineCommand
            Get
                Return m_DirLineGUIDFromDirectoryLineCommand
            End Get
        End Property

        Public ReadOnly Property DeleteSetButtonFeatures() As DeleteSetButtonFeaturesCommand
            Get
                Return m_DeleteSetButtonFeaturesCommand
            End Get
        End Property

        Public ReadOnly Property SetExist() As SetExistCommand
            Get
                Return m_SetExistCommand
            End Get
        End Property

        Public ReadOnly Property SetTypeBySwitch() As SetTypeBySwitchCommand
            Get
                Return m_SetTypeBySwitchCommand
            End Get
        End Property

        ''' <summary>
        ''' The MIN or MAX choice for this command is fixed when the bundle is constructed and
        ''' cannot be changed afterward.
        ''' </summary>
        Public ReadOnly Property PrimaryKeyFromSetTypeVirtualButton() As PrimaryKeyFromSetTypeVirtualButtonCommand
            Get
                Return m_PrimaryKeyFromSetTypeVirtualButtonCommand
            End Get
        End Property


        ''' <summary>
        ''' Guards Dispose so that every call after the first does nothing.
        ''' </summary>
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only the explicit path, with disposing True, releases the nine commands. Each one is
            ' null-checked, disposed and cleared, so no command can be disposed twice. The flag is
            ' set on both paths.
            If Not Me.disposedValue Then
                If disposing Then
                    If (Not m_SwitchTypeFromSwitchCommand Is Nothing) Then
                        Me.m_SwitchTypeFromSwitchCommand.Dispose()
                        Me.m_SwitchTypeFromSwitchCommand = Nothing
                    End If
                    If (Not m_SetMainGUIDFromSetMainCommand Is Nothing) Then
                        Me.m_SetMainGUIDFromSetMainCommand.Dispose()
                        Me.m_SetMainGUIDFromSetMainCommand = Nothing
                    End If
                    If (Not m_PortTypeFromPortBySwitchCommand Is Nothing) Then
                        Me.m_PortTypeFromPortBySwitchCommand.Dispose()
                        Me.m_PortTypeFromPortBySwitchCommand = Nothing
                    End If

                    If (Not m_DirLineGUIDFromDirectoryLineCommand Is Nothing) Then
                        Me.m_DirLineGUIDFromDirectoryLineCommand.Dispose()
                        Me.m_DirLineGUIDFromDirectoryLineCommand = Nothing
                    End If

                    If (Not Me.m_DeleteSetButtonFeaturesCommand Is Nothing) Then
                        Me.m_DeleteSetButtonFeaturesCommand.Dispose()
                        Me.m_DeleteSetButtonFeaturesCommand = Nothing
                    End If
                    If (Me.m_SetExistCommand IsNot Nothing) Then
                        m_SetExistCommand.Dispose()
                        Me.m_SetExistCommand = Nothing
                    End If

                    If (Me.m_SetTypeBySwitchCommand IsNot Nothing) Then
                        m_SetTypeBySwitchCommand.Dispose()
                        Me.m_SetTypeBySwitchCommand = Nothing
                    End If

                    If (Me.m_PrimaryKeyFromSetTypeVirtualButtonCommand IsNot Nothing) Then
                        m_PrimaryKeyFromSetTypeVirtualButtonCommand.Dispose()
                        Me.m_PrimaryKeyFromSetTypeVirtualButtonCommand = Nothing
                    End If

                    If (Me.m_DirectoryNumberFromDirectoryLineCommand IsNot Nothing) Then
                        m_DirectoryNumberFromDirectoryLineCommand.Dispose()
                        Me.m_DirectoryNumberFromDirectoryLineCommand = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' Entry point used by the Using block in Do_PerformSync. Finalization is suppressed
        ''' because cleanup has already run.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        '  GET DIRECTORY NUMBER BY NUMBER PLAN LISTING GUID
        Friend Class DirectoryNumberFromDirectoryLineCommand
            Implements IDisposable

            ''' <summary>
            ''' Prepared command built once in the constructor and reused. Its only parameter is
            ''' reached by position 0.
            ''' </summary>
            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schNumberPlanListing As Common.Schema.NumberPlanListing

            ''' <summary>
            ''' Builds SELECT Directory_Number FROM the NumberPlanListing table WHERE its GUID
            ''' equals a parameter seeded with Guid.Empty. The first SQL piece reads the schema
            ''' through SchNumberPlanListing, which works only because m_schNumberPlanListing is
            ''' assigned on the line before.
            ''' </summary>
            Friend Sub New()
                m_schNumberPlanListing = New Common.Schema.NumberPlanListing
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText("SELECT " & SchNumberPlanListing.Fn(Common.Schema.NumberPlanListing.Fields.Directory_Number, False) & " FROM " & m_schNumberPlanListing.TableName)
                cmdBuilderSelect.AddRawSQLText(" WHERE " & m_schNumberPlanListing.Fn(Common.Schema.NumberPlanListing.Fields.GUID, False) & " = ")
                cmdBuilderSelect.AddSQLParameter(m_schNumberPlanListing.Fn(Common.Schema.NumberPlanListing.Fields.GUID, False), Guid.Empty, DbType.Guid)
                ' BuildDbCommand(True) turns the accumulated text and parameter into the command
                ' that the properties and ExecuteScalar act on.
                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

            Friend ReadOnly Property SchNumberPlanListing() As Common.Schema.NumberPlanListing
                Get
                    Return m_schNumberPlanListing
                End Get
            End Property

            ''' <summary>
            ''' Reads and writes parameter 0, the GUID compared in the WHERE clause. Set it before
            ''' every ExecuteScalar, because the value persists between executions.
            ''' </summary>
            Friend Property NumberPlanListingGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            '  EXECUTE
            Friend Function ExecuteScalar() As Object
                ' Returns the database value untouched, with no DBNull or no-row handling, so
                ' callers must check the result themselves.
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Releases the helper first and then the command. As in the outer bundle, the flag
                ' is set even on the non-disposing path.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            ''' <summary>
            ''' Called by SyncCommands.Dispose. Finalization is suppressed once cleanup has run.
            ''' </summary>
            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region


        End Class


        '  GET SWITCH TYPE BY GUID
        Friend Class SwitchTypeFromSwitchCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSwitch As Schema.Switch
            ''' <summary>
            ''' Builds SELECT Switch_Type FROM the Switch table WHERE its GUID equals one parameter.
            ''' SchSwitch can be used in the first SQL piece because m_schSwitch is assigned first.
            ''' </summary>
            Friend Sub New()
                m_schSwitch = New Schema.Switch
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText("SELECT " & SchSwitch.Fn(Schema.Switch.Fields.Switch_Type, False) & " FROM " & m_schSwitch.TableName)
                cmdBuilderSelect.AddRawSQLText(" WHERE " & m_schSwitch.Fn(Schema.Switch.Fields.GUID, False) & " = ")
                cmdBuilderSelect.AddSQLParameter(m_schSwitch.Fn(Schema.Switch.Fields.GUID, False), Guid.Empty, DbType.Guid)


                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

            Friend ReadOnly Property SchSwitch() As Schema.Switch
                Get
                    Return m_schSwitch
                End Get
            End Property

            ''' <summary>
            ''' Parameter 0 is the switch GUID matched in the WHERE clause. It keeps its last value
            ''' until it is set again.
            ''' </summary>
            Friend Property SwitchGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            '  EXECUTE
            Friend Function ExecuteScalar() As Object
                ' Returns the raw switch type object. Conversion and the no-match case are left to
                ' the caller.
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Same release order as the other commands: helper, then command, each cleared
                ' after disposal.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region


        End Class


        '  GET SET MAIN GUID BY SET TYPE GUID
        Friend Class SetMainGUIDFromSetMainCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetMain As Schema.SetMain

            ''' <summary>
            ''' Builds SELECT GUID FROM the SetMain table WHERE SetTypeGUID equals one parameter.
            ''' AddSQLExpression takes the column, operator, initial value and type for the
            ''' comparison.
            ''' </summary>
            Friend Sub New()
                m_schSetMain = New Schema.SetMain
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText("SELECT " & Me.SchSetMain.Fn(Schema.SetMain.Fields.GUID, False) & " FROM " & m_schSetMain.TableName & " WHERE ")
                cmdBuilderSelect.AddSQLExpression(Me.SchSetMain.Fn(Schema.SetMain.Fields.SetTypeGUID, False), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

            Friend ReadOnly Property SchSetMain() As Schema.SetMain
                Get
                    Return m_schSetMain
                End Get
            End Property

            ''' <summary>
            ''' The value assigned here fills parameter 0, which the WHERE clause compares with
            ''' SetMain's SetTypeGUID column.
            ''' </summary>
            Friend Property PortGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            '  EXECUTE
            Friend Function ExecuteScalar() As Object
                ' Returns the raw GUID object from the database layer without conversion or a null
                ' check.
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once; later calls only set the flag again.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region


        End Class

        '  GET PORT TYPE BY PORT AND SWITCH
        Friend Class PortTypeFromPortBySwitchCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schViewPortsBySwitch As Schema.View.PortsBySwitch

            ''' <summary>
            ''' Builds SELECT Card_Type FROM the PortsBySwitch view WHERE GUID equals p0 AND
            ''' SwitchGUID equals p1. Parameters are numbered in the order the expressions are
            ''' added, so PortGUID maps to 0 and SwitchGUID to 1.
            ''' </summary>
            Friend Sub New()
                m_schViewPortsBySwitch = New Schema.View.PortsBySwitch
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText("SELECT " & Me.SchViewPortsBySwitch.Fn(Schema.View.PortsBySwitch.Fields.Card_Type) & " FROM " & m_schViewPortsBySwitch.ViewName & " WHERE ")
                cmdBuilderSelect.AddSQLExpression(Me.SchViewPortsBySwitch.Fn(Schema.View.PortsBySwitch.Fields.GUID), "=", Guid.Empty, DbType.Guid)
                cmdBuilderSelect.AddRawSQLText(" AND ")
                cmdBuilderSelect.AddSQLExpression(Me.SchViewPortsBySwitch.Fn(Schema.View.PortsBySwitch.Fields.SwitchGUID), "=", Guid.Empty, DbType.Guid)


                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

            Friend ReadOnly Property SchViewPortsBySwitch() As Schema.View.PortsBySwitch
                Get
                    Return m_schViewPortsBySwitch
                End Get
            End Property

            ''' <summary>
            ''' Parameter 1, because the switch condition is the second expression added in the
            ''' constructor.
            ''' </summary>
            Friend Property SwitchGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Parameter 0, the port GUID from the first expression.
            ''' </summary>
            Friend Property PortGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            '  ExecuteScalar
            Friend Function ExecuteScalar() As Integer
                ' Both DBNull and Nothing become -1, so callers get -1 when the port is not found
                ' on that switch or has no card type. Any other value goes through CType and
                ' throws if it cannot become an Integer.
                Dim val As Object = m_daoHelper.DB.ExecuteScalar(m_dbCmd)
                If val Is DBNull.Value OrElse val Is Nothing Then
                    Return -1
                Else
                    Return CType(val, Integer)
                End If
            End Function

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once and clears both fields.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region


        End Class

        Friend Class DirLineGUIDFromDirectoryLineCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schDirectoryLine As Schema.DirectoryLine

            ''' <summary>
            ''' Builds SELECT GUID FROM the DirectoryLine table WHERE NumberPlanListingGUID equals
            ''' p0 AND SetButtonGUID is compared using IS against DBNull. No property exposes the
            ''' second condition, so it stays the same for every execution.
            ''' </summary>
            Friend Sub New()
                m_schDirectoryLine = New Schema.DirectoryLine
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText("SELECT " & Me.SchDirectoryLine.Fn(Schema.DirectoryLine.Fields.GUID, False) & " FROM " & m_schDirectoryLine.TableName & " WHERE ")
                cmdBuilderSelect.AddSQLExpression(Me.SchDirectoryLine.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False), "=", Guid.Empty, DbType.Guid)
                cmdBuilderSelect.AddRawSQLText(" AND ")
                cmdBuilderSelect.AddSQLExpression(Me.SchDirectoryLine.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False), " IS ", DBNull.Value, DbType.Guid)

                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

            Friend ReadOnly Property SchDirectoryLine() As Schema.DirectoryLine
                Get
                    Return m_schDirectoryLine
                End Get
            End Property

            ''' <summary>
            ''' Parameter 0, the number plan listing GUID. Only this value changes between
            ''' executions.
            ''' </summary>
            Friend Property NumberPlanListingGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            '  EXECUTE
            Friend Function ExecuteScalar() As Object
                ' Returns the raw scalar without a null check, so callers decide what a missing
                ' line means.
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function
#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once; the flag prevents a second release.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class

        '  Does SetMain record exist?
        Friend Class SetExistCommand
            Implements IDisposable

#Region "Member Variables"

            '  Command Support
            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetMain As Schema.SetMain

#End Region 'Member Variables

#Region "Constructors"

            ''' <summary>
            ''' Builds SELECT GUID FROM the SetMain table WHERE GUID equals one parameter. Here the
            ''' column name is written literally rather than produced by the schema's Fn call.
            ''' </summary>
            Friend Sub New()
                '  Command Support
                m_schSetMain = New Schema.SetMain

                '  Create a base database command from the current dao's settings
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

                '  Create the select command
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText("SELECT GUID FROM " & m_schSetMain.TableName & " WHERE ")
                cmdBuilderSelect.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

#End Region 'Constructors

#Region "Properties"

            Friend ReadOnly Property SchSetMain() As Schema.SetMain
                Get
                    Return m_schSetMain
                End Get
            End Property

            ''' <summary>
            ''' Parameter 0, the SetMain GUID whose existence is being tested.
            ''' </summary>
            Friend Property SetMainGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters.Item(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters.Item(0).Value = Value
                End Set
            End Property

            '  EXECUTE
            Friend Function ExecuteScalar() As Boolean
                ' True when a value comes back for the GUID. A Nothing or DBNull scalar means no
                ' SetMain row has it, so a GUID with no row gives False.
                Dim oVal As Object = m_daoHelper.DB.ExecuteScalar(m_dbCmd)
                Return Not (oVal Is Nothing OrElse oVal Is DBNull.Value)
            End Function

#End Region 'Properties

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region

        End Class


        Friend Class SetTypeBySwitchCommand
            Implements IDisposable

#Region " Member Variables"

            '  Command Support
            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetTypeBySwitchType As Schema.SetTypeBySwitchType

#End Region ' Member Variables

#Region "Constructors"

            ''' <summary>
            ''' Builds SELECT SetTypeGUID FROM the SetTypeBySwitchType table WHERE SwitchModelGUID
            ''' equals p0 AND SetTypeGUID equals p1. p1 is declared Int32 and seeded with -1.
            ''' </summary>
            Friend Sub New()
                '  Command Support
                m_schSetTypeBySwitchType = New Schema.SetTypeBySwitchType

                '  Create a base database command from the current dao's settings
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

                '  Create the select command
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderSelect.AddRawSQLText(String.Format("SELECT {0} FROM {1} WHERE ", m_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, False), m_schSetTypeBySwitchType.TableName))
                cmdBuilderSelect.AddSQLExpression(m_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SwitchModelGUID, False), "=", Guid.Empty, DbType.Guid)
                cmdBuilderSelect.AddRawSQLText(" AND ")
                cmdBuilderSelect.AddSQLExpression(m_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, False), "=", -1, DbType.Int32)
                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

#End Region 'Constructors

#Region "Properties"

            Friend ReadOnly Property SchSetTypeBySwitchType() As Schema.SetTypeBySwitchType
                Get
                    Return m_schSetTypeBySwitchType
                End Get
            End Property


            ''' <summary>
            ''' Writes parameter 0, the value compared with the SwitchModelGUID column.
            ''' </summary>
            Friend Property SetTypeGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters.Item(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters.Item(0).Value = Value
                End Set
            End Property
            ''' <summary>
            ''' Writes parameter 1, the Int32 value compared with the SetTypeGUID column.
            ''' </summary>
            Friend Property SwitchType() As Integer
                Get
                    Return CType(m_dbCmd.Parameters.Item(1).Value, Integer)
                End Get
                Set(ByVal Value As Integer)
                    m_dbCmd.Parameters.Item(1).Value = Value
                End Set
            End Property
            '  EXECUTE
            Friend Function ExecuteScalar() As Guid
                ' Passes the scalar through GuidHelper.ObjectToGuid, so callers receive a Guid
                ' rather than the raw object.
                Return GuidHelper.ObjectToGuid(m_daoHelper.DB.ExecuteScalar(m_dbCmd))
            End Function

#End Region 'Properties

#Region "  IDisposable  "
            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once and clears both fields.
                If Not Me.disposedValue Then
                    If disposing Then
                        If Not m_daoHelper Is Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Not m_dbCmd Is Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

#End Region


        End Class

        Friend Class PrimaryKeyFromSetTypeVirtualButtonCommand
            Implements IDisposable

#Region " Member Variables"

            '  Command Support
            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetTypeVirtualButton As Schema.SetTypeVirtualButton

#End Region ' Member Variables

#Region "Constructors"

            ''' <summary>
            ''' maxKEY picks the aggregate. With buttons numbered 3, 5 and 9 under the filter GUID,
            ''' True yields 9 and False yields 3. The schema object is a local used only to build
            ''' the SQL.
            ''' </summary>
            Friend Sub New(maxKEY As Boolean)
                '  Command Support
                Dim schTempBtn As New Schema.SetTypeVirtualButton

                '  Create a base database command from the current dao's settings
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

                '  Create the Select command
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                If maxKEY Then
                    cmdBuilderSelect.AddRawSQLText($"SELECT MAX({ schTempBtn.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False)}) FROM {schTempBtn.TableName} WHERE ")
                Else
                    cmdBuilderSelect.AddRawSQLText($"SELECT MIN({ schTempBtn.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False)}) FROM {schTempBtn.TableName} WHERE ")
                End If
                ' Filters by SetTypeBySwitchTypeGUID through parameter 0, seeded with Guid.Empty
                ' until the caller sets it.
                cmdBuilderSelect.AddSQLExpression(schTempBtn.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub

#End Region 'Constructors

#Region "Properties"

            Friend ReadOnly Property SchSetTypeVirtualButton() As Schema.SetTypeVirtualButton
                Get
                    Return m_schSetTypeVirtualButton
                End Get
            End Property

            ''' <summary>
            ''' Parameter 0, the set-type-by-switch-type GUID whose virtual buttons are aggregated.
            ''' </summary>
            Friend Property SetTypeBySwitchTypeGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters.Item(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters.Item(0).Value = Value
                End Set
            End Property

            '  EXECUTE
            Friend Function ExecuteScalar() As Integer
                ' MIN or MAX over no matching rows comes back null, so a set type with no virtual
                ' buttons raises InvalidOperationException instead of returning a number.
                Dim oVal As Object = m_daoHelper.DB.ExecuteScalar(m_dbCmd)
                If oVal Is Nothing OrElse oVal Is DBNull.Value Then
                    Throw New InvalidOperationException("Could not locate the virtual buttons for the specified set device")
                End If
                Return CType(oVal, Integer)
            End Function

#End Region 'Properties

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region


        End Class


        '  DELETE command (used to remove rows from the database)
        Public Class DeleteSetButtonFeaturesCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            ''' <summary>
            ''' Created by the field initializer, so the schema already exists when the constructor
            ''' reads its table name.
            ''' </summary>
            Private m_schSetButtonFeatures As Schema.SetButtonFeatures = New Schema.SetButtonFeatures
            '  Create a base database command from the current dao's settings
            Public Sub New()
                ' Builds DELETE FROM the SetButtonFeatures table WHERE SetButtonGUID equals one
                ' parameter. Callers set SetButtonGUID before each execution.
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderDelete As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmdBuilderDelete.AddRawSQLText("DELETE FROM " & Me.m_schSetButtonFeatures.TableName & " WHERE ")
                cmdBuilderDelete.AddSQLExpression(Me.m_schSetButtonFeatures.Fn(Schema.SetButtonFeatures.Fields.SetButtonGUID, False), "=", Guid.Empty, DbType.Guid)

                m_dbCmd = cmdBuilderDelete.BuildDbCommand(True)
            End Sub

#Region "Properties"

            Public ReadOnly Property SchSetButtonFeatures() As Schema.SetButtonFeatures
                Get
                    Return m_schSetButtonFeatures
                End Get
            End Property


            ''' <summary>
            ''' Parameter 0, the set button whose feature rows are removed.
            ''' </summary>
            Public Property SetButtonGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property
#End Region

#Region "Public Methods"

            '  EXECUTE
            Public Sub ExecuteNonQuery()
                ' Deletes every feature row for the current SetButtonGUID. No affected-row count
                ' is returned to the caller.
                m_daoHelper.DB.ExecuteNonQuery(Me.m_dbCmd)
            End Sub

#End Region


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(disposing As Boolean)
                ' Frees the helper and the command once and clears both fields.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Public Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
        End Class
    End Class

    Friend Class CompareAndSyncCommands
        Implements IDisposable

        ''' <summary>
        ''' The unqualified name binds to the nested
        ''' CompareAndSyncCommands.SwitchTypeFromSwitchCommand, not the same-named class in
        ''' SyncCommands. This one returns a DataTable of base set types.
        ''' </summary>
        Public Sub New()
            m_SwitchTypeFromSwitchCommand = New SwitchTypeFromSwitchCommand
        End Sub
#Region " Member Variables"
        ''' <summary>
        ''' The bundle's only command, owned here and released in Dispose.
        ''' </summary>
        Private m_SwitchTypeFromSwitchCommand As SwitchTypeFromSwitchCommand

#End Region ' Member Variables

#Region "Properties"

        ''' <summary>
        ''' Returns the shared command instance, or Nothing after Dispose.
        ''' </summary>
        Public ReadOnly Property SwitchTypeFromSwitch() As SwitchTypeFromSwitchCommand
            Get
                Return m_SwitchTypeFromSwitchCommand
            End Get
        End Property

#End Region 'Properties

#Region "  IDisposable  "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            ' Releases the single command once. The flag is set even when disposing is False.
            If Not Me.disposedValue Then
                If disposing Then
                    If Not m_SwitchTypeFromSwitchCommand Is Nothing Then
                        m_SwitchTypeFromSwitchCommand.Dispose()
                        m_SwitchTypeFromSwitchCommand = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        '  GET BASE SET TYPE BY SET TYPE AND SWITCH
        Friend Class SwitchTypeFromSwitchCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schViewSetDevice As View.SetDevice = New View.SetDevice
            Private m_schViewSetTypeBySwitchGUID As View.SetTypeBySwitchGUID = New View.SetTypeBySwitchGUID

            ''' <summary>
            ''' Builds SELECT DISTINCT Base_Set_Type FROM the SetDevice view, INNER JOIN the
            ''' SetTypeBySwitchGUID view ON Base_Set_Type equal to that view's GUID, WHERE the
            ''' SetDevice GUID equals p0 AND SwitchGUID equals p1. Fn is called with True for names
            ''' inside the SQL text and with False for parameter names.
            ''' </summary>
            Friend Sub New()
                m_schViewSetDevice = New View.SetDevice
                m_schViewSetTypeBySwitchGUID = New View.SetTypeBySwitchGUID
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim cmdBuilderSelect As New DAOHelper.DAOCommandBuilder(m_daoHelper)

                '  Create the Sql statement
                cmdBuilderSelect.AddRawSQLText("SELECT DISTINCT " & Me.SchViewSetDevice.Fn(View.SetDevice.Fields.Base_Set_Type, True) & " FROM " &
                                                                    Me.SchViewSetDevice.ViewName &
                                                 " INNER JOIN " & Me.SchViewSetTypeBySwitchGUID.ViewName &
                                                                    " ON " &
                                                                    SchViewSetDevice.Fn(View.SetDevice.Fields.Base_Set_Type, True) & " = " & SchViewSetTypeBySwitchGUID.Fn(View.SetTypeBySwitchGUID.Fields.GUID, True) &
                                                 " WHERE " & Me.SchViewSetDevice.Fn(View.SetDevice.Fields.GUID, True) & " = ")
                ' Parameters are added in order, so this one is parameter 0 and the switch GUID
                ' below is parameter 1.
                cmdBuilderSelect.AddSQLParameter(SchViewSetDevice.Fn(View.SetDevice.Fields.GUID, False), Guid.Empty, DbType.Guid)

                cmdBuilderSelect.AddRawSQLText(" AND " & Me.SchViewSetTypeBySwitchGUID.Fn(View.SetTypeBySwitchGUID.Fields.SwitchGUID, True) & " = ")
                cmdBuilderSelect.AddSQLParameter(SchViewSetTypeBySwitchGUID.Fn(View.SetTypeBySwitchGUID.Fields.SwitchGUID, False), Guid.Empty, DbType.Guid)


                Dim dt As DataTable = Nothing

                m_dbCmd = cmdBuilderSelect.BuildDbCommand(True)
            End Sub
            Friend ReadOnly Property SchViewSetDevice() As View.SetDevice
                Get
                    Return m_schViewSetDevice
                End Get
            End Property

            Friend ReadOnly Property SchViewSetTypeBySwitchGUID() As View.SetTypeBySwitchGUID
                Get
                    Return m_schViewSetTypeBySwitchGUID
                End Get
            End Property

            ''' <summary>
            ''' Fills parameter 0, which is compared with the SetDevice view's GUID column.
            ''' </summary>
            Friend Property BaseSetTypeGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(0).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Parameter 1, matched against the SwitchGUID column of the SetTypeBySwitchGUID view.
            ''' </summary>
            Friend Property SwitchGUID() As Guid
                Get
                    Return CType(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(ByVal Value As Guid)
                    m_dbCmd.Parameters(1).Value = Value
                End Set
            End Property

            ''' <summary>
            ''' Loads all matching rows through DataTableLoader.FillTable. DISTINCT means each base
            ''' set type appears once, so the table can hold zero or more rows for the caller to
            ''' inspect.
            ''' </summary>
            Friend Function ExecuteDataTable() As DataTable
                Dim dt As DataTable = Nothing
                DataTableLoader.FillTable(dt, m_daoHelper, Me.m_dbCmd)

                Return dt
            End Function

#Region "  IDisposable  "

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
                ' Frees the helper and the command once; later calls only set the flag again.
                If Not Me.disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                Me.disposedValue = True
            End Sub

            Friend Overloads Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub
#End Region


        End Class

    End Class

End Class
