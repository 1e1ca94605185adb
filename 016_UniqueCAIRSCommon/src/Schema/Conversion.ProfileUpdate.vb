' Adds missing rows to the profile action association table for one profile, leaving any row that
' is already there untouched. Each insert path first asks DoesActionKeyExist whether the profile
' GUID and action key pair is present, and only then calls InsertMissingAction. The "_All"
' variants repeat the single-key logic for the five suffixes .DELETE, .INSERT, .LIST, .SELECT and
' .UPDATE. New rows either get enabled and visible set to False, or copy both flags from another
' action row of the same profile. The SQL is built as raw text on command builders taken from a
' SQL Server DAO manager opened on params.ConnectionStringSQL.
Imports Unique.CoreBase.Root.CUtil
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.Remedy.DTO.Table
Namespace Schema
Partial Public Class Conversions
    Partial Public Class ProfileUpdate
        Inherits BaseConvertData

        '''<summary>
        ''' Inserts new action into ProfileActionAssoc table if the action doesn't exist when the source action is denied.
        '''</summary>
        Private Sub InsertNewAction_PermissionsFalse(ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)
            Dim args As New ArgsBaseDataCommand()
            args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            ' A fresh builder goes to each call because both helpers append their SQL text to the
            ' builder they receive. Sharing one builder would run the check and the insert as a
            ' single joined statement.
            If Not DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey, params, profileGUID) Then
                ' With no source row to copy from, the new action is stored both disabled and
                ' hidden.
                InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey, False, False)
            End If
        End Sub

        ''' <summary>
        ''' Inserts new action into ProfileActionAssoc table for all actions if they don't exist and source actions are disabled.
        ''' </summary>
        Private Sub InsertNewAction_AllPermissionsFalse(ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)
            Dim args As New ArgsBaseDataCommand()
            args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            'Insert all 
            If DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey & ".DELETE", params, profileGUID) = False Then InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey & ".DELETE", False, False)
            ' Each suffix is checked and inserted on its own, so only the absent ones are added.
            ' For example, key "Reports" with only "Reports.LIST" already present inserts the
            ' other four keys, all as False/False.
            If DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey & ".INSERT", params, profileGUID) = False Then InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey & ".INSERT", False, False)
            If DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey & ".LIST", params, profileGUID) = False Then InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey & ".LIST", False, False)
            If DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey & ".SELECT", params, profileGUID) = False Then InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey & ".SELECT", False, False)
            If DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey & ".UPDATE", params, profileGUID) = False Then InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey & ".UPDATE", False, False)
        End Sub

        ''' <summary>
        ''' Gets the enabled and visible properties from action properties table and uses values from there to insert new action into actions properties table.
        ''' </summary>
        Private Sub GetActionPropertiesThenInsertNew_AllLookup(ByVal lookupActionKey As String, ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)
            'Insert all
            GetActionPropertiesThenInsertNew(lookupActionKey & ".DELETE", insertActionKey & ".DELETE", params, profileGUID)
            ' Each suffix of the lookup key feeds the same suffix of the insert key. A suffix
            ' whose lookup row does not exist is silently not inserted, while the others still
            ' are.
            GetActionPropertiesThenInsertNew(lookupActionKey & ".INSERT", insertActionKey & ".INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew(lookupActionKey & ".LIST", insertActionKey & ".LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew(lookupActionKey & ".SELECT", insertActionKey & ".SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew(lookupActionKey & ".UPDATE", insertActionKey & ".UPDATE", params, profileGUID)
        End Sub

        ''' <summary>
        ''' Gets the enabled and visible properties from action properties table and uses values from there to insert new action into actions properties table.
        ''' </summary>
        Private Sub GetActionPropertiesThenInsertNew(ByVal lookupActionKey As String, ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)
            Dim args As New ArgsBaseDataCommand()
            args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

            ' Returning early keeps an existing row's flags as they are, so running this again
            ' inserts nothing.
            If DoesActionKeyExist(args.DAOManager.CreateCommandBuilder(), insertActionKey, params, profileGUID) = True Then Return

            Dim profile As New ProfileActionAssoc.SchemaName()
            Dim enabled As Boolean = False
            Dim visible As Boolean = False

            'Get values from action properties table.
            With args.DAOManager.CreateCommandBuilder()
                ' The query has the same shape as the one in DoesActionKeyExist, but it targets
                ' lookupActionKey and reads the two flag columns instead of just counting rows.
                .AddRawSQLText("SELECT " & profile.FnEnabled(False) & ", " & profile.FnVisible(False) & " FROM ")
                .AddRawSQLText(profile.TableOrViewName())
                .AddRawSQLText(" WHERE ")
                .AddRawSQLText(profile.FnProfileGUID(False) & " = '" & profileGUID.ToString & "'")
                ' Single quotes are doubled so the key stays inside the SQL string literal; for
                ' example, A'B becomes A''B. The GUID is inserted without escaping because Guid
                ' text contains only hex digits and hyphens.
                .AddRawSQLText(" AND " & profile.FnActionKey(False) & " = '" & Replace(lookupActionKey, "'", "''") & "'")

                Using cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
                    Using dt As DataTable = args.DAOManager.FillManager.FillDataTable(cmd, profile.TableOrViewName(), False, False)
                        ' If no lookup row exists, nothing is inserted; if several match, only the
                        ' first row's flags are used.
                        If dt.Rows.Count > 0 Then
                            ' CBool throws on a DBNull value, so a NULL in either flag column
                            ' stops the conversion here.
                            enabled = CBool(dt.Rows(0)(profile.FnEnabled(False)))
                            visible = CBool(dt.Rows(0)(profile.FnVisible(False)))
                            ' The insert needs a new builder because the one in the With block
                            ' already holds the SELECT text.
                            InsertMissingAction(args.DAOManager.CreateCommandBuilder(), profileGUID, insertActionKey, enabled, visible)
                        End If
                    End Using
                End Using
            End With
        End Sub

        ''' <summary>
        ''' Inserts new action into the action assoc table.
        ''' </summary>
        Private Sub InsertMissingAction(ByVal args As ICommandBuilder, ByVal profileGUID As Guid, ByVal insertActionKey As String, ByVal enabled As Boolean, ByVal visible As Boolean)
            Dim profile As New ProfileActionAssoc.SchemaName
            'Insert missing actions
            With args
                .AddRawSQLText("INSERT INTO ")
                .AddRawSQLText(profile.TableOrViewName())
                ' The VALUES list has no column names, so the values bind by table column order:
                ' profile GUID, action key, enabled, visible. CStr turns the Booleans into
                ' 'True'/'False' string literals, which SQL Server converts to bit 1/0.
                .AddRawSQLText(" VALUES ('" & profileGUID.ToString() & "', '" & Replace(insertActionKey, "'", "''") & "', '" & CStr(enabled) & "', '" & CStr(visible) & "')")
                Using cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
                    ' The builder's own DAO manager runs the insert, so it goes to the same
                    ' connection string the builder was created from.
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            End With
        End Sub

        ''' <summary>
        ''' Checks to see if the action key being inserted into the action assoc table already exists.
        ''' </summary>
        Private Function DoesActionKeyExist(ByVal args As ICommandBuilder, ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid) As Boolean
            Dim profile As New ProfileActionAssoc.SchemaName
            'Check if current action exists in table
            With args
                ' The selected columns are not read here. Only the row count matters, and one or
                ' more matching rows means the pair exists.
                .AddRawSQLText("SELECT " & profile.FnEnabled(False) & ", " & profile.FnVisible(False) & " FROM ")
                .AddRawSQLText(profile.TableOrViewName())
                .AddRawSQLText(" WHERE ")
                .AddRawSQLText(profile.FnProfileGUID(False) & " = '" & profileGUID.ToString & "'")
                .AddRawSQLText(" AND " & profile.FnActionKey(False) & " = '" & Replace(insertActionKey, "'", "''") & "'")
                Using cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
                    Using dt As DataTable = args.DAOManager.FillManager.FillDataTable(cmd, profile.TableOrViewName(), False, False)
                        If dt.Rows.Count > 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    End Using
                End Using
            End With
        End Function
    End Class
End Class
End Namespace
