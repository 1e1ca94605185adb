' Holds several database conversion steps, each a class deriving from BaseConvertData that
' overrides members such as its name, needed version, run stage and a RunConversion body that
' changes the SQL Server schema or data through DAO managers, DDL command helpers or raw
' SqlCommands. One step builds direct supervising manager to account links from existing org and
' site links. Another moves service manager control settings into a configuration table, seeds the
' control number creation log, and drops obsolete tables. A BilledHistory repair renames legacy
' columns, adds missing ones, then copies old totals into new fields and drops them. Most steps
' check for a table or column before acting, so a second run finds nothing left to do.
Option Strict Off
Option Explicit On


Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.CoreBase.Conversion
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Utilities
Imports Unique.CoreBase.Internal
Imports Unique.CoreBase.Debug


Namespace Schema
    
    Partial Public Class Conversions

        Partial Public Class ConvertAccountAssociationsToDirect
            Inherits Unique.CAIRS.Common.Schema.BaseConvertData


            ''' <summary>
            ''' Builds a DAO manager from the SQL connection string and runs up to three INSERT ...
            ''' SELECT statements that fill SupervisingManagerDirectAccountAssoc with (manager,
            ''' account) pairs reached through org data, site links and org links. Each statement
            ''' uses DISTINCT to collapse repeated pairs within its own result and NOT EXISTS
            ''' against the target table, so a pair added by an earlier statement or an earlier run
            ''' is skipped. Example: manager M on org O whose billing account is A, and also on site
            ''' S linked to A, yields a single (M, A) row.
            ''' </summary>
            Private Sub ConvertSupervisingManagers(ByVal params As IConvertDataParams, _
                                                   ByVal hasBillingAccountInOrg As Boolean)

                ' Convert the table

                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                'SupervisingManagerOrgAssoc's OrgData has BillingAccount
                Dim sql As String

                ' The first statement reads OrgData.BillingAccountGUID, so it runs only when the
                ' caller found that column; the server would reject the SQL against a table
                ' without it.
                If hasBillingAccountInOrg Then
                    ' Orgs with no billing account are filtered out because AccountGUID takes its
                    ' value straight from that column.
                    sql = "insert into SupervisingManagerDirectAccountAssoc " & _
                                 "(SupervisingManagerGUID, AccountGUID) " & _
                                 "select distinct SupervisingManagerOrgAssoc.SupervisingManagerGUID, OrgData.BillingAccountGUID " & _
                                 "from SupervisingManagerOrgAssoc join OrgData " & _
                                 "on SupervisingManagerOrgAssoc.OrgGUID = OrgData.GUID " & _
                                 "where(OrgData.BillingAccountGUID Is Not null) " & _
                                 "and not exists (select SupervisingManagerGUID, AccountGUID from SupervisingManagerDirectAccountAssoc " & _
                                                 "where SupervisingManagerGUID = SupervisingManagerOrgAssoc.SupervisingManagerGUID " & _
                                                 "and AccountGUID = OrgData.BillingAccountGUID)"
                    ' Each statement gets its own command builder and a disposed DbCommand, and
                    ' all three run one after another on the same DAO manager in org-data, site,
                    ' org-link order.
                    Dim cmdBuilder As ICommandBuilder = daoMgr.CreateCommandBuilder
                    cmdBuilder.AddRawSQLText(sql)
                    Using testCmd As DbCommand = cmdBuilder.BuildDbCommand(True)
                        daoMgr.ExecutionManager.ExecuteNonQuery(testCmd)
                    End Using
                End If

                'SupervisingManagerSiteAssoc's BillingAccountSiteAssoc
                sql = "insert into SupervisingManagerDirectAccountAssoc " & _
                             "(SupervisingManagerGUID, AccountGUID) " & _
                             "select distinct SupervisingManagerSiteAssoc.SupervisingManagerGUID, BillingAccountSiteAssoc.BillingAccountGUID " & _
                             "from SupervisingManagerSiteAssoc join BillingAccountSiteAssoc " & _
                             "on SupervisingManagerSiteAssoc.SiteGUID = BillingAccountSiteAssoc.SiteGUID " & _
                             "where not exists (select SupervisingManagerGUID, AccountGUID from SupervisingManagerDirectAccountAssoc " & _
                                               "where SupervisingManagerGUID = SupervisingManagerSiteAssoc.SupervisingManagerGUID " & _
                                               "and AccountGUID = BillingAccountSiteAssoc.BillingAccountGUID)"
                ' Site path: a manager receives every billing account linked to any site the
                ' manager is on, joined on SiteGUID.
                Dim cmdBuilder2 As ICommandBuilder = daoMgr.CreateCommandBuilder
                cmdBuilder2.AddRawSQLText(sql)
                Using testCmd As DbCommand = cmdBuilder2.BuildDbCommand(True)
                    daoMgr.ExecutionManager.ExecuteNonQuery(testCmd)
                End Using

                'SupervisingManagerOrgAssoc's BillingAccountOrgAssoc
                sql = "insert into SupervisingManagerDirectAccountAssoc " & _
                             "(SupervisingManagerGUID, AccountGUID) " & _
                             "select distinct SupervisingManagerOrgAssoc.SupervisingManagerGUID, BillingAccountOrgAssoc.BillingAccountGUID " & _
                             "from SupervisingManagerOrgAssoc join BillingAccountOrgAssoc " & _
                             "on SupervisingManagerOrgAssoc.OrgGUID = BillingAccountOrgAssoc.OrganizationGUID " & _
                             "where not exists (select SupervisingManagerGUID, AccountGUID from SupervisingManagerDirectAccountAssoc " & _
                                               "where SupervisingManagerGUID = SupervisingManagerOrgAssoc.SupervisingManagerGUID " & _
                                               "and AccountGUID = BillingAccountOrgAssoc.BillingAccountGUID)"
                ' Org-link path joins on BillingAccountOrgAssoc.OrganizationGUID and runs whatever
                ' the flag is, because it does not touch OrgData.
                Dim cmdBuilder3 As ICommandBuilder = daoMgr.CreateCommandBuilder
                cmdBuilder3.AddRawSQLText(sql)
                Using testCmd As DbCommand = cmdBuilder3.BuildDbCommand(True)
                    daoMgr.ExecutionManager.ExecuteNonQuery(testCmd)
                End Using
            End Sub

            ''' <summary>
            ''' The OrgData layout is checked once and the result is passed to both steps;
            ''' ConvertTCO runs before the supervising manager step.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

                Dim hasBillingAccountInOrg As Boolean = RunConversion_HasBillingAccountInOrg(params)
 
                ConvertTCO(params, hasBillingAccountInOrg)

                ConvertSupervisingManagers(params, hasBillingAccountInOrg)

            End Sub

            ''' <summary>
            ''' Loads OrgData through the all-records loader and returns True only when the returned
            ''' DataTable has a BillingAccountGUID column; the rows come back too but only the
            ''' column set is inspected.
            ''' </summary>
            Private Function RunConversion_HasBillingAccountInOrg(ByVal params As IConvertDataParams) As Boolean
                Dim argsLoader As New Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand
                argsLoader.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim dt As DataTable
                Using loader As New DAODataCommand.DataLoaderAllRecords(Of OrgData)(argsLoader)
                    dt = loader.LoadTable()
                End Using
                If dt.Columns.Contains("BillingAccountGUID") Then
                    Return True
                End If
                Return False
            End Function


            ''' <summary>
            ''' Returns False unconditionally, so this flag never marks the step as skippable.
            ''' </summary>
            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class


        ''' <summary>
        ''' Moves service manager control settings out of the old logging table, seeds the control
        ''' number creation log from it, drops that table, and drops CESMonitor when its layout
        ''' lacks Computer_Name.
        ''' </summary>
        Public Class ConvertCESTables
            Inherits Unique.CAIRS.Common.Schema.BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Convert CES Tables"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.13.11"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' Both steps share one DAO manager through args; an early exit inside the transfer
            ''' does not stop the CESMonitor step, which makes its own existence checks.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

                Dim args As New Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand
                args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                ' Add the new CESM record to SMConfig then remove the old CESM record
                ' Add a new CNACL log record for the datetime the last automatic CN lot creation.
                RunConversion_TransferServiceManagerLoggingRecords(args)

                RunConversion_DeleteCESMonitorTableIfNeeded(args)
            End Sub

            ''' <summary>
            ''' Copies per-action settings from ServiceManagerLoggingOld into
            ''' ServiceManagerConfiguration, captures the last control number creation date, seeds
            ''' ControlNumberAutomaticCreationLog with it when that log is empty, and finally
            ''' removes the old table with its foreign keys and constraints.
            ''' </summary>
            Private Sub RunConversion_TransferServiceManagerLoggingRecords(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)

                Dim oldTable As New ServiceManagerConfiguration
                Dim oldSMLogTable As New ServiceManagerLoggingOld
                Dim cnacLogSch As New ControlNumberAutomaticCreationLog
                Dim configTable As DataTable ' holding ServiceManagerConfiguration
                Dim smlTable As DataTable ' holding ServiceManagerLoggingOld
                Dim ummlTable As DataTable
                Dim smlRecords As Dictionary(Of String, DataRow)
                Dim configRecords As Dictionary(Of String, DataRow)
                Dim lastControlNumberCreationDate As Date?

                Using createTable As New DDL.Command.CreateTable(args)
                    Using tblExists As New DDL.Command.TableExists(args)
                        ' The whole transfer depends on a table named ServiceManagerLogging; if it
                        ' is absent nothing is created, copied or dropped.
                        If Not tblExists.Exists("ServiceManagerLogging") Then Exit Sub ' Only need to continue if we can create the Log record
                        ' The destination tables are created from their schema classes when
                        ' missing, so the loads below always have a table to read.
                        If Not tblExists.Exists(oldTable.TableName) Then
                            configTable = GetDataTableFromSchema(oldTable, False, False)
                            createTable.Create(configTable)
                        End If
                        If Not tblExists.Exists(cnacLogSch.TableName) Then
                            ummlTable = GetDataTableFromSchema(cnacLogSch, False, False)
                            createTable.Create(ummlTable)
                        End If
                    End Using
                End Using
                ' Copy the settings from existing records in ServiceManagerLoggingOld to ServiceManagerConfiguration (locally)
                ' Save the time the Control Numbers were last created
                Using loader As New DAODataCommand.DataLoaderAllRecords(Of ServiceManagerLoggingOld)(args)
                    ' Both tables are read in full; the settings are matched by service action
                    ' name rather than by any key column.
                    smlTable = loader.LoadTable()
                End Using
                Using loader As New DAODataCommand.DataLoaderAllRecords(Of ServiceManagerConfiguration)(args)
                    configTable = loader.LoadTable()
                End Using
                ' Both maps are keyed on Service_Action_Name, so an action present in both is
                ' treated as already configured.
                smlRecords = TransferDataTableToDictionaryWithStringKey(smlTable, oldSMLogTable.Fn(ServiceManagerLoggingOld.Fields.Service_Action_Name, False))
                configRecords = TransferDataTableToDictionaryWithStringKey(configTable, oldTable.Fn(ServiceManagerConfiguration.Fields.Service_Action_Name, False))
                ' Stays Nothing unless the control number creator action is copied during this
                ' run.
                lastControlNumberCreationDate = Nothing
                ' This is not about transferring actual ServiceManagerConfiguration records, rather to transfer control settings
                ' from the old CAIRS.ServiceManagerLogging table to the new CAIRS.ServiceManagerConfiguration table.
                Using dao As New Common.Helpers.DAOCore.Setting.ServiceManager.AddRecord(args)
                    ' Only actions missing from configuration are copied; an existing
                    ' configuration row is never overwritten or merged.
                    For Each kv As KeyValuePair(Of String, DataRow) In smlRecords
                        ' If there is already a record for this Service Action in the configuration table.
                        ' Then we are not going to copy over the setting for it.
                        If configRecords.ContainsKey(kv.Key) Then
                            Continue For
                        End If
                        ' If there is a matching entry in smlRecords for a ActionName not in the old table.
                        ' Then copy the non-changing settings to the new table
                        Dim svcAct As String
                        Dim startWaitSec As Integer
                        Dim cyclePeriodSec As Integer
                        Dim isDisabled As Boolean
                        Dim startupType As Unique.DTO.Table.ServiceManagerLogging.StartupType
                        svcAct = kv.Key
                        ' Start wait, cycle period and disabled pass 0, 0 and False as the
                        ' fallback values to the conversion helpers.
                        startWaitSec = ConvHelper.TryInteger(kv.Value.Item(oldSMLogTable.Fn(ServiceManagerLoggingOld.Fields.Start_Wait_Time_Sec, False)), 0)
                        cyclePeriodSec = ConvHelper.TryInteger(kv.Value.Item(oldSMLogTable.Fn(ServiceManagerLoggingOld.Fields.Cycle_Period_Sec, False)), 0)
                        isDisabled = ConvHelper.TryBoolean(kv.Value.Item(oldSMLogTable.Fn(ServiceManagerLoggingOld.Fields.Disabled, False)), False)
                        ' Startup type is converted with CType and no fallback, so the column has
                        ' to hold a value convertible to the enum; a DBNull here raises
                        ' InvalidCastException and ends the loop.
                        startupType = CType(kv.Value.Item(oldSMLogTable.Fn(ServiceManagerLoggingOld.Fields.Startup_Type, False)), Unique.DTO.Table.ServiceManagerLogging.StartupType)
                        ' last time the Control Numbers were created (if found for this service action name)
                        dao.AddSetting(svcAct, startWaitSec, cyclePeriodSec, isDisabled, startupType)
                        ' The date is captured only for this exact action name and only when its
                        ' row was copied, because the Continue For skips actions already
                        ' configured. Example: if configuration already holds this action, the
                        ' date stays Nothing and no log seed is written.
                        If svcAct = "Toll Ticket Control Numbers Creator" Then
                            lastControlNumberCreationDate = ConvHelper.TryDate(kv.Value.Item(oldSMLogTable.Fn(ServiceManagerLoggingOld.Fields.Once_A_Month_Date, False)))
                        End If
                    Next
                End Using
                ' The seed is written at most once: the log is loaded and the insert runs only
                ' when it has no rows, so a rerun, or a log that already has entries, adds
                ' nothing.
                If lastControlNumberCreationDate.HasValue Then
                    ' Check the the table still has no records.   If it has zero, then add this date.
                    Using cmn As New DAODataCommand.DataLoaderAllRecords(Of ControlNumberAutomaticCreationLog)(args)
                        Dim dtblCNACLogTable As DataTable = cmn.LoadTable
                        If Not ADOMod.IsDataTableWithRows(dtblCNACLogTable) Then
                            ' The new row goes into the loaded DataTable only to hold the values;
                            ' the database insert is the explicit parameterized command built
                            ' below, not an adapter update.
                            Dim r As DataRow = dtblCNACLogTable.NewRow()
                            ' Each seed gets a fresh GUID, and both totals are 0.
                            r.Item(cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.GUID, False)) = Guid.NewGuid()
                            r.Item(cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.Process_Start_Date, False)) = CDate(lastControlNumberCreationDate)
                            r.Item(cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.Total_Created, False)) = 0
                            r.Item(cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.Total_Expired, False)) = 0
                            dtblCNACLogTable.Rows.Add(r)
                            ' This list fixes the parameter order: @p0 to @p3 are bound by index
                            ' to the same entries, so adding a column means extending both this
                            ' list and the VALUES text.
                            Dim seedCols As String() = {cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.GUID, False), _
                                                        cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.Process_Start_Date, False), _
                                                        cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.Total_Created, False), _
                                                        cnacLogSch.Fn(ControlNumberAutomaticCreationLog.Fields.Total_Expired, False)}
                            Dim insBuilder As ICommandBuilder = args.DAOManager.CreateCommandBuilder
                            ' The table and column names come from the schema class and are
                            ' concatenated into the SQL text; only the values travel as
                            ' parameters.
                            insBuilder.AddRawSQLText("insert into " & cnacLogSch.TableName & " (" & String.Join(", ", seedCols) & ") values (@p0, @p1, @p2, @p3)")
                            Using insCmd As DbCommand = insBuilder.BuildDbCommand(True)
                                For i As Integer = 0 To seedCols.Length - 1
                                    Dim p As DbParameter = insCmd.CreateParameter()
                                    p.ParameterName = "@p" & i.ToString()
                                    p.Value = r.Item(seedCols(i))
                                    insCmd.Parameters.Add(p)
                                Next
                                args.DAOManager.ExecutionManager.ExecuteNonQuery(insCmd)
                            End Using
                        End If
                    End Using
                End If
                ' Delete this table, because we no longer need it
                Using builder As New DDL.Command.DeleteAllForeignKeysReferringToTable(args)
                    ' Foreign keys in other tables that reference the old log table are removed
                    ' first, since SQL Server refuses to drop a table still referenced by a
                    ' foreign key.
                    builder.Delete(oldSMLogTable.TableOrViewName)
                End Using
                ' Load constraints of this table
                Dim lstConstraints As List(Of DDL.Component.ConstraintAndIndexInfo)
                ' The table's own constraints and indexes are loaded, then deleted one at a time
                ' using each one's name, table and index type, before the table itself is dropped.
                Using cic As New DDL.Command.LoadExistingConstraints(args)
                    lstConstraints = cic.Load(oldSMLogTable.TableOrViewName)
                    ' Delete constraints of this table
                    Using builder As New DDL.Command.DeleteConstraintOrIndex(args)
                        For Each cai As DDL.Component.ConstraintAndIndexInfo In lstConstraints
                            builder.Delete(cai.Name, cai.TableName, cai.IndexType.ToString)
                        Next
                    End Using
                End Using
                ' Delete table
                Using builder As New DDL.Command.DeleteTable(args)
                    ' Runs even when no settings were copied, so the drop does not depend on the
                    ' loop finding anything.
                    builder.Delete(oldSMLogTable.TableOrViewName)
                End Using
            End Sub

            ''' <summary>
            ''' Drops CESMonitor only when the table exists and lacks the Computer_Name column; a
            ''' table that already has that column is left untouched. Removal uses the same three
            ''' stages as the old log table: referencing foreign keys, own constraints and indexes,
            ''' then the table.
            ''' </summary>
            Private Sub RunConversion_DeleteCESMonitorTableIfNeeded(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
                Dim mon As New CESMonitor
                ' if the table is not there, then there is nothing to do
                Using tblExists As New DDL.Command.TableExists(args)
                    If Not tblExists.Exists(mon.TableName) Then
                        Exit Sub
                    End If
                End Using
                Dim monitorTable As DataTable
                ' if the column is already there, then there is nothing to do
                Using lt As New DDL.Command.LoadTableSchema(args)
                    ' Reads the live table schema, so the column test reflects what the database
                    ' holds at this moment.
                    monitorTable = lt.Load(mon.TableName)
                    If monitorTable.Columns.Contains(mon.Fn(CESMonitor.Fields.Computer_Name, False)) Then
                        Exit Sub
                    End If
                End Using
                ' Delete this table, because we no longer need it.
                Using builder As New DDL.Command.DeleteAllForeignKeysReferringToTable(args)
                    ' Referencing foreign keys go first so the final drop is not blocked.
                    builder.Delete(mon.TableName)
                End Using
                ' Load constraints of this table
                Dim lstConstraints As List(Of DDL.Component.ConstraintAndIndexInfo)
                Using cic As New DDL.Command.LoadExistingConstraints(args)
                    ' Constraints and indexes are loaded while the table still exists and deleted
                    ' before the table.
                    lstConstraints = cic.Load(mon.TableName)
                    ' Delete constraints of this table
                    Using builder As New DDL.Command.DeleteConstraintOrIndex(args)
                        For Each cai As DDL.Component.ConstraintAndIndexInfo In lstConstraints
                            builder.Delete(cai.Name, cai.TableName, cai.IndexType.ToString)
                        Next
                    End Using
                End Using
                ' Delete the actual table.
                Using builder As New DDL.Command.DeleteTable(args)
                    builder.Delete(mon.TableName)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Drops the Interface911CSVLastGeneratedList table.
        ''' </summary>
        Public Class DeleteInterface911CSVLastGenerated
            Inherits Unique.CAIRS.Common.Schema.BaseConvertData


            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Delete Interface911CSVLastGeneratedList"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.13.75"
                End Get
            End Property

            ''' <summary>
            ''' Works on the open connection from params with a plain SqlCommand instead of a DAO
            ''' manager. The DROP TABLE runs without an existence check, and any exception, such as
            ''' the table already being gone, is caught and discarded, so the conversion finishes
            ''' either way.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim recordCount As Integer
                Dim cmd As New Data.SqlClient.SqlCommand
                Dim da As New Data.SqlClient.SqlDataAdapter
                Dim TempSQL As String

                TempSQL = "DROP TABLE Interface911CSVLastGeneratedList"
                cmd.Connection = params.DBConnection
                cmd.CommandText = TempSQL
                Try
                    recordCount = cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End Sub

        End Class


        ''' <summary>
        ''' Brings BilledHistory to the newer column layout and moves old total values into the
        ''' non-mission-funded fields.
        ''' </summary>
        Public Class FixBilledHistoryCalculatedFields
            Inherits Unique.CAIRS.Common.Schema.BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix Billed History Table to Account for New Calculated Fields"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.13.10"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' Two phases: the rename-and-add phase runs only when Mission_Funded_Call_Charge is
            ''' missing, while the total-moving repair is always called and decides for itself
            ''' whether to act.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

                Dim args As New Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand
                args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                ' We will have run the appropriate conversion if we see that the table has been retrofitted with columns that now appear
                If Not Me.RunConversion_DoRequiredFieldsExist(params, args) Then
                    ' Both DDL helpers are built directly on the DAO manager rather than on args.
                    Dim addColIfDoesNotExist As New DDL.Command.AddColumnsIfMissing(args.DAOManager)
                    Dim renameCol As New DDL.Command.RenameColumn(args.DAOManager)
                    Dim sch As New BilledHistory
                    Dim dt As DataTable
                    Using loader As New DAODataCommand.DataLoaderAllRecords(Of BilledHistory)(args)
                        dt = loader.LoadTable()
                        ' Each legacy column is renamed only if present, so a table left partway
                        ' by an earlier attempt gets just the remaining renames. Example: if
                        ' Total_Payment already became Payment, only the other legacy names still
                        ' present are renamed.
                        If dt.Columns.Contains("Total_Payment") Then
                            renameCol.Rename(sch.TableName, "Total_Payment", sch.Fn(BilledHistory.Fields.Payment, False))
                        End If
                        If dt.Columns.Contains("Total_Adjustment_Charge") Then
                            renameCol.Rename(sch.TableName, "Total_Adjustment_Charge", sch.Fn(BilledHistory.Fields.Adjustment_Charge, False))
                        End If
                        If dt.Columns.Contains("Previous_Statement_Balance") Then
                            renameCol.Rename(sch.TableName, "Previous_Statement_Balance", sch.Fn(BilledHistory.Fields.Previous_Balance, False))
                        End If
                        If dt.Columns.Contains("Total_Reimburable_OneTime_Charge") Then
                            renameCol.Rename(sch.TableName, "Total_Reimburable_OneTime_Charge", sch.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge, False))
                        End If
                        If dt.Columns.Contains("Total_Reimburable_Recurring_Charge") Then
                            renameCol.Rename(sch.TableName, "Total_Reimburable_Recurring_Charge", sch.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge, False))
                        End If
                        If dt.Columns.Contains("Total_Reimburable_Call_Charge") Then
                            renameCol.Rename(sch.TableName, "Total_Reimburable_Call_Charge", sch.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge, False))
                        End If
                        ' Reloaded after the renames so the column set handed to
                        ' AddColumnsIfMissing carries the new names; the first load would still
                        ' show the old ones.
                        dt = loader.LoadTable()
                        ' Columns found in the schema-built DataTable but not in the reloaded
                        ' table are the ones to add.
                        addColIfDoesNotExist.AddColumns(dt, GetDataTableFromSchema(sch, False, False))
                    End Using
                End If

                ' A fresh schema instance is used for the total-moving repair.
                Dim sch2 As New BilledHistory
                Me.RunConversion_MoveOldTotalsToNewNonMissionFunded(args, sch2)
            End Sub

            ''' <summary>
            ''' Uses Mission_Funded_Call_Charge, the last rename target above, as the marker that
            ''' the rename-and-add phase has already run.
            ''' </summary>
            Private Function RunConversion_DoRequiredFieldsExist(ByVal params As IConvertDataParams, ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand) As Boolean
                Dim dt As DataTable
                Dim sch As New BilledHistory
                Using loader As New DAODataCommand.DataLoaderAllRecords(Of BilledHistory)(args)
                    dt = loader.LoadTable()
                End Using
                If dt.Columns.Contains(sch.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge, False)) Then
                    Return True
                End If
                Return False
            End Function


            ''' <summary>
            ''' Passes three gates in order: the table exists, it still has Total_OneTime_Charge,
            ''' and it has no computed column at all; only then are values moved and totals dropped.
            ''' Example: a table whose totals were already dropped fails the second gate and returns
            ''' unchanged.
            ''' </summary>
            Public Sub RunConversion_MoveOldTotalsToNewNonMissionFunded(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal sch As BilledHistory)
                Using tableExists As New DDL.Command.TableExists(args)
                    If Not tableExists.Exists(sch.TableName) Then
                        Exit Sub
                    End If
                End Using

                Dim hasTotalCols As Boolean = Me.HasTotalColumns(args, sch)
                If Not hasTotalCols Then
                    Exit Sub
                End If

                Dim hasComputedCol As Boolean = Me.HasComputedColumns(args, sch)
                If hasComputedCol Then
                    Exit Sub
                End If

                ' sch does not have computed columns, and it does have total columns, then assign totals to non-missions fields

                Me.DoRepair_MoveValuesDeleteColumns(args, sch)
            End Sub

            ''' <summary>
            ''' Only Total_OneTime_Charge is checked; its presence stands for all three total
            ''' columns that the repair later drops.
            ''' </summary>
            Private Function HasTotalColumns(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal sch As BilledHistory) As Boolean
                Using loadTable As New DDL.Command.LoadTableSchema(args)
                    Dim dt As DataTable
                    dt = loadTable.Load(sch.TableName)
                    If dt.Columns.Contains(sch.Fn(BilledHistory.Fields.Total_OneTime_Charge, False)) Then
                        Return True
                    End If
                End Using
                Return False
            End Function

            ''' <summary>
            ''' Queries sys.columns for any computed column on the table through OBJECT_ID, with the
            ''' table name placed as text inside the quoted argument. One row is enough for True; if
            ''' OBJECT_ID finds no such table it yields NULL, no row matches, and the result is
            ''' False.
            ''' </summary>
            Private Function HasComputedColumns(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal sch As BilledHistory) As Boolean
                Dim builder As ICommandBuilder
                builder = args.DAOManager.CreateCommandBuilder
                builder.AddSelectClause()
                builder.AddRawSQLText(" * ")
                builder.AddFromClause()
                builder.AddRawSQLText(" sys.columns ")
                builder.AddWhereClause()
                builder.AddRawSQLText(" is_computed = 1 AND object_id = OBJECT_ID('")
                builder.AddRawSQLText(sch.TableName)
                builder.AddRawSQLText("') ")
                Using cmnd As DbCommand = builder.BuildDbCommand(True)
                    Using dr As DbDataReader = args.DAOManager.ExecutionManager.ExecuteReader(cmnd)
                        If dr.HasRows Then
                            Return True
                        End If
                    End Using
                End Using
                Return False
            End Function

            ''' <summary>
            ''' Copies the three totals into the matching non-mission-funded columns, then drops the
            ''' totals; the update has to run first because it reads the columns that the ALTER
            ''' removes.
            ''' </summary>
            Private Function DoRepair_MoveValuesDeleteColumns(ByVal args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal sch As BilledHistory) As Boolean

                ' UPDATE BilledHistory - move old totals to the new non-mission funded fields
                ' @Non_Mission_Funded_OneTime_Charge = @Total_OneTime_Charge,
                ' @Non_Mission_Funded_Recurring_Charge = @Total_Recurring_Charge,
                ' @Non_Mission_Funded_Call_Charge = @Total_Call_Charge 
                ' WHERE Non_Mission_Funded_OneTime_Charge IS NULL AND Non_Mission_Funded_Recurring_Charge IS NULL AND Non_Mission_Funded_Call_Charge IS NULL 
                Dim cmd1 As ICommandBuilder
                cmd1 = args.DAOManager.CreateCommandBuilder
                cmd1.AddUpdateClause()
                cmd1.AddRawSQLText(sch.TableName)
                cmd1.AddSetClause()
                cmd1.AddRawSQLText(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge, False) & "=" & sch.Fn(BilledHistory.Fields.Total_OneTime_Charge, False))
                cmd1.AddCommaToSQLText()
                cmd1.AddRawSQLText(" " & sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge, False) & "=" & sch.Fn(BilledHistory.Fields.Total_Recurring_Charge, False))
                cmd1.AddCommaToSQLText()
                cmd1.AddRawSQLText(" " & sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge, False) & "=" & sch.Fn(BilledHistory.Fields.Total_Call_Charge, False))
                cmd1.AddWhereClause()
                ' A row is updated only when all three targets are NULL; a row with any target
                ' already filled keeps every value, e.g. Non_Mission_Funded_Call_Charge = 5
                ' excludes the whole row.
                cmd1.AddSQLNullExpression(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge, False), "IS")
                cmd1.AddAndClause()
                cmd1.AddSQLNullExpression(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge, False), "IS")
                cmd1.AddAndClause()
                cmd1.AddSQLNullExpression(sch.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge, False), "IS")
                Using cmd As DbCommand = cmd1.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

                ' ALTER TABLE BilledHistory - Drop old Total columns.
                ' ALTER TABLE [BilledHistory] DROP COLUMN Total_OneTime_Charge, Total_Recurring_Charge, Total_Call_Charge
                Dim cmd2 As ICommandBuilder
                cmd2 = args.DAOManager.CreateCommandBuilder
                ' All three totals are dropped in a single ALTER TABLE statement, so SQL Server
                ' removes either all of them or none.
                cmd2.AddRawSQLText("ALTER TABLE ")
                cmd2.AddRawSQLText(sch.TableName)
                cmd2.AddRawSQLText(" DROP COLUMN ")
                cmd2.AddRawSQLText(sch.Fn(BilledHistory.Fields.Total_OneTime_Charge, False) & ", ")
                cmd2.AddRawSQLText(sch.Fn(BilledHistory.Fields.Total_Recurring_Charge, False) & ", ")
                cmd2.AddRawSQLText(sch.Fn(BilledHistory.Fields.Total_Call_Charge, False))
                Using cmd As DbCommand = cmd2.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            End Function


            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class


        ''' <summary>
        ''' Repoints coverage path sync field associations from DirectoryLineProperties to SetMain.
        ''' </summary>
        Public Class FixCoveragePathSync
            Inherits Unique.CAIRS.Common.Schema.BaseConvertData

            ''' <summary>
            ''' Runs at AfterTableAndViewCreation, unlike the other classes here that set a stage,
            ''' which use BeforeDiscrepancyChanges.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix CoveragePathSync"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property


            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.13.78"
                End Get
            End Property

            ''' <summary>
            ''' Rows mapped to internal table DirectoryLineProperties whose internal column name
            ''' matches Coverage_Path_% are repointed at SetMain; the column name is kept. Example:
            ''' (DirectoryLineProperties, Coverage_Path_1) becomes (SetMain, Coverage_Path_1). Rows
            ''' already moved no longer match, so a rerun changes nothing, and any exception from
            ''' the update is caught and discarded.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim recordCount As Integer
                Dim cmd As New Data.SqlClient.SqlCommand
                Dim da As New Data.SqlClient.SqlDataAdapter
                Dim TempSQL As String
                Dim sch As New SwitchSyncFieldAssociation

                TempSQL = "UPDATE " & sch.TableName & _
                " SET " & sch.Fn(SwitchSyncFieldAssociation.Fields.InternalTableName, False) & " = 'SetMain'" & _
                " WHERE " & sch.Fn(SwitchSyncFieldAssociation.Fields.InternalTableName, False) & " = 'DirectoryLineProperties'" & _
                " AND " & sch.Fn(SwitchSyncFieldAssociation.Fields.InternalColumnName, False) & " LIKE 'Coverage_Path_%'"
                cmd.Connection = params.DBConnection
                cmd.CommandText = TempSQL
                Try
                    recordCount = cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End Sub

        End Class



        Partial Public Class FixFieldLengthsForTollTicketParticipantMasterList
            Inherits Unique.CAIRS.Common.Schema.BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix Field Lengths and Remove Duplicates for Toll Ticket Participant Master List"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.13.4"
                End Get
            End Property

            ''' <summary>
            ''' Runs at the BeforeDiscrepancyChanges stage, like most conversions in this file.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property


        End Class

    End Class

End Namespace
