Imports Unique.Cairs.APIBase.Security
Imports Unique.Cairs.APIBase.Services
Imports Unique.Cairs.APIBase.Services.EmailMessaging
Imports Unique.Cairs.APIBase.Services.VendorMediaInventory.VendorInvoiceImport
Imports Unique.Cairs.API.Schema.Actions.Helpers.DataSet
Imports Unique.Cairs.Common.BL.PowershellScriptGeneration
Imports Unique.Cairs.Common.SQL
Imports WelbeNex.DTO.Table
Imports WelbeNex.SQL
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore.DTO
Imports Unique.CoreBase.Root.DAOCore.MSSQL
Imports Unique.CoreBase.Root.DAOCore.Schema
Imports Unique.CoreBase.Root.Security
Imports Unique.CoreBase.Root.Standard.DTO
Imports Unique.CoreBase.Root.Standard.SQL
Imports Unique.CUtil.IO
Imports Unique.DTO.Table
Imports Unique.DTO.XSD
Imports Unique.Meta

Namespace Schema
   Partial Public Class Conversions
      Partial Public Class ProfileUpdate
         Inherits BaseConvertData


         ''' <summary>
         ''' Lists the menu keys added for 13.1 for a single profile. Each
         ''' GetMenuPropertiesThenInsertNew call takes its Enabled and Visible values from an older
         ''' key the profile already holds. For example, the profile's "Orders" row decides the
         ''' flags of AllOrders, HeldOrders, MyOrders and the other order views. The calls are
         ''' independent of each other, so their order does not change the result.
         ''' </summary>
         Private Sub GetMenuPropertiesAndInsert13_1(ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            'New menu items for 13.1
            GetMenuPropertiesThenInsertNew("Accounting", "Accounting Tools", params, profileGUID)
            ' Active Call Reports is given the same Enabled and Visible values as the profile's
            ' Billing Reports menu row.
            GetMenuPropertiesThenInsertNew("Billing Reports", "Active Call Reports", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Orders", "AllOrders", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Troubles", "AllTroubles", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Configured Sets", "AS5300 Phones", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Configured Sets", "Cisco Phones", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Call Pricing Group", "Currency Exchange Rate", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Authorization Codes", "CustomerCodesKey", params, profileGUID)
            GetMenuPropertiesThenInsertNew("System Settings", "Database Utilities", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Email Settings", "Email Template", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Activity Log", "Error Monitor", params, profileGUID)
            ' Export Core Data inherits its flags from Import Core Data, so a profile that cannot
            ' see the import menu also does not see the export menu.
            GetMenuPropertiesThenInsertNew("Import Core Data", "Export Core Data", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Orders", "HeldOrders", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Troubles", "HeldTroubles", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Configured Sets", "LandRadioKey", params, profileGUID)
            ' Menu forms takes its flags from the MenuToolbar key.
            GetMenuPropertiesThenInsertNew("MenuToolbar", "Menu forms", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Users", "MenuKey-UserCertificate", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Orders", "MyCreatedOrders", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Troubles", "MyCreatedTroubles", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Orders", "MyOrders", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Troubles", "MyTroubles", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Orders", "MyWorkCenterOrders", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Troubles", "MyWorkCenterTroubles", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Accounting", "Official Accounting", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Orders", "OrderHistory", params, profileGUID)
            ' The lookup and new keys both contain a slash. They are passed as query values and
            ' string literals, not as SQL syntax, so the slash needs no special handling.
            GetMenuPropertiesThenInsertNew("Orders/Troubles", "Orders/Troubles Sync", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Switches", "PassthroughDevices", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Phone Book", "PhoneBook", params, profileGUID)
            GetMenuPropertiesThenInsertNew("User Task Schedule", "Preventive Maintenance Jobs", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Rejected Calls", "Rejected Call Charges", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Rejected Calls", "Rejected Imported Calls", params, profileGUID)
            GetMenuPropertiesThenInsertNew("SearchResult", "Search Engine", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Billing Reports", "Standard Report", params, profileGUID)
            ' Suggested Indexes has no source key to copy from. It is inserted with Enabled and
            ' Visible both True unless the profile already has it.
            InsertNewMenu_PermissionsTrue("Suggested Indexes", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Switches", "Switch Script Assoc", params, profileGUID)
            GetMenuPropertiesThenInsertNew("System Settings", "System Task List(Debug)", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Telephone Control Officer Group", "TCOGroupControlNumbers-TCO", params, profileGUID)
            GetMenuPropertiesThenInsertNew("System Settings", "Test Utility", params, profileGUID)
            ' TrainingLinks also has no source key, so it gets both flags set to True whenever the
            ' profile lacks it.
            InsertNewMenu_PermissionsTrue("TrainingLinks", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Troubles", "TroubleHistory", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Accounting", "Unofficial Accounting", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Advanced Vendor Media Import", "Vendor Invoices", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Advanced Vendor Media Import", "Vendor Invoices And Media", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Advanced Vendor Media Import", "Vendor Media Template", params, profileGUID)

         End Sub

         Private Sub GetMenuPropertiesAndInsertOther(ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            'There are no new menu items for 4.0.13

         End Sub

         ''' <summary>
         ''' Copies one menu permission from lookupMenuKey to insertMenuKey for one profile. If the
         ''' new key already exists, the method stops. Otherwise it reads Enabled and Visible from
         ''' the lookup key's row and writes a new row with those values. When the profile has no
         ''' row for the lookup key, nothing is inserted and the new key stays absent.
         ''' </summary>
         Private Sub GetMenuPropertiesThenInsertNew(ByVal lookupMenuKey As String, ByVal insertMenuKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            'Retrieve enabled and visible values from old security settings and save for insert
            Dim profileMenuAssocArgs As New DAODataCommand.ArgsBaseDataCommand
            ' The DAO manager is created from the conversion's SQL connection string on every
            ' call. Each of the roughly forty menu keys therefore runs against its own manager
            ' instance.
            profileMenuAssocArgs.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

            ' The existence check comes first so that rerunning the conversion never adds a second
            ' row for the same profile and key. Its command builder is used up by the SELECT that
            ' DoesMenuKeyExist appends to it. For that reason, the lookup and the insert below
            ' each ask the manager for another builder instead of reusing this one.
            If DoesMenuKeyExist(profileMenuAssocArgs.DAOManager.CreateCommandBuilder, insertMenuKey, params, profileGUID) = True Then
               Exit Sub
            End If

            ' Both flags default to False. They are only passed on when the lookup row is found,
            ' because the insert happens inside that branch.
            Dim insertEnabled As Boolean = False
            Dim insertVisible As Boolean = False

            ' The schema name object supplies the table and column names. Table and column names
            ' are never written as literals in this file.
            Dim schmaName As New ProfileMenuAssoc.SchemaName

            With profileMenuAssocArgs.DAOManager.CreateCommandBuilder
               ' Only the two flag columns are selected. The profile and key filters go through
               ' AddSQLExpression with their values and DbTypes, rather than being spliced into
               ' the raw text.
               .AddRawSQLText("SELECT " & schmaName.FnEnabled & ", " & schmaName.FnVisible & " FROM ")
               .AddRawSQLText(schmaName.TableOrViewName)
               .AddRawSQLText(" WHERE ")
               .AddSQLExpression(schmaName.FnProfileGUID, "=", profileGUID, DbType.Guid)
               .AddRawSQLText(" AND ")
               .AddSQLExpression(schmaName.FnMenuKey, "=", lookupMenuKey, DbType.String)

               ' The command and the filled table are both disposed by Using blocks, even if the
               ' insert inside throws.
               Using lookupCmd As Data.Common.DbCommand = .BuildDbCommand

                  'Get values from the lookup ActionKey
                  Using lookupDt As DataTable = profileMenuAssocArgs.DAOManager.FillManager.FillDataTable(lookupCmd, schmaName.TableOrViewName)

                     ' An empty result means the profile never had the lookup key. In that case
                     ' the new key is skipped instead of being given default flags.
                     If lookupDt.Rows.Count > 0 Then

                        ' Only the first matching row is read, so if duplicates exist, the others
                        ' are ignored. The cells are converted implicitly from Object to Boolean,
                        ' so a NULL Enabled or Visible value would make this conversion fail.
                        insertEnabled = lookupDt.Rows(0).Item(schmaName.FnEnabled)
                        insertVisible = lookupDt.Rows(0).Item(schmaName.FnVisible)

                        'Insert new action
                        InsertMissingMenu(profileMenuAssocArgs.DAOManager.CreateCommandBuilder, profileGUID, insertMenuKey, insertEnabled, insertVisible)

                     End If

                  End Using 'End Using lookupDt
               End Using 'End Using lookupCmd
            End With

         End Sub

         ''' <summary>
         ''' Writes one ProfileMenuAssoc row from values built into the SQL text with String.Format.
         ''' Callers check for an existing row first, so this method performs no check of its own.
         ''' The parameter is named insertActionKey, but the value goes into the menu key column.
         ''' </summary>
         Private Sub InsertMissingMenu(ByVal args As ICommandBuilder, ByVal profileGUID As Guid, ByVal insertActionKey As String, ByVal enabled As Boolean, ByVal visible As Boolean)

            Dim schemaName As New ProfileMenuAssoc.SchemaName

            With args

               'Insert new menu
               .AddRawSQLText("INSERT INTO ")
               ' The column order here must match the value order on the next line: profile GUID,
               ' system ID, menu key, enabled, visible.
               .AddRawSQLText(String.Format(" {0} ({1}, {2}, {3}, {4}, {5})", schemaName.TableOrViewName, schemaName.FnProfileGUID, schemaName.FnSystemID, schemaName.FnMenuKey, schemaName.FnEnabled, schemaName.FnVisible))
               ' The system ID is always written as '0'. The key is null-coalesced to an empty
               ' string, and its single quotes are doubled so the literal stays closed: a key such
               ' as A'B is written as 'A''B'. The Booleans format as 'True' or 'False', which SQL
               ' Server converts to 1 or 0 when storing into a bit column.
               .AddRawSQLText(String.Format(" VALUES ('{0}', '0' , '{1}', '{2}', '{3}')", profileGUID.ToString, If(insertActionKey, String.Empty).Replace("'", "''"), enabled, visible))

               Using addCmd As Data.Common.DbCommand = .BuildDbCommand
                  ' The statement runs through the DAO manager that the builder carries. This is
                  ' the same manager the caller created from the connection string.
                  args.DAOManager.ExecutionManager.ExecuteNonQuery(addCmd)
               End Using
            End With

         End Sub

         ''' <summary>
         ''' Inserts a menu key with Enabled and Visible both True for the profile, unless the
         ''' profile already has that key. It is used for keys that have no older key to copy
         ''' settings from.
         ''' </summary>
         Private Sub InsertNewMenu_PermissionsTrue(ByVal insertMenuKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            'Insert a new menu, enabled and visible both true

            Dim profileMenuAssocArgs As New DAODataCommand.ArgsBaseDataCommand
            ' As in the copying variant, this method gets a separate DAO manager for its own
            ' existence check and insert.
            profileMenuAssocArgs.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

            ' Returning early here leaves any existing row untouched. Flags a user has already
            ' changed are not reset to True.
            If DoesMenuKeyExist(profileMenuAssocArgs.DAOManager.CreateCommandBuilder, insertMenuKey, params, profileGUID) = True Then
               Exit Sub
            End If

            ' A new command builder is requested here because the one given to DoesMenuKeyExist
            ' already contains its SELECT text.
            InsertMissingMenu(profileMenuAssocArgs.DAOManager.CreateCommandBuilder, profileGUID, insertMenuKey, True, True)

         End Sub

         ''' <summary>
         ''' Appends a SELECT to the builder it receives and reports whether any ProfileMenuAssoc
         ''' row matches both the profile and the key. Although Enabled and Visible are selected,
         ''' only the row count decides the result. Because the builder is filled in place, a caller
         ''' must not reuse it for another statement.
         ''' </summary>
         Private Function DoesMenuKeyExist(ByVal args As ICommandBuilder, ByVal insertMenuKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid) As Boolean

            Dim schemaName As New ProfileMenuAssoc.SchemaName

            With args
               .AddRawSQLText("SELECT " & schemaName.FnEnabled & ", " & schemaName.FnVisible & " FROM ")
               .AddRawSQLText(schemaName.TableOrViewName)
               .AddRawSQLText(" WHERE ")
               ' The profile GUID and the key are passed with their DbTypes. Keys containing
               ' quotes therefore need no escaping here, unlike in InsertMissingMenu.
               .AddSQLExpression(schemaName.FnProfileGUID, "=", profileGUID, DbType.Guid)
               .AddRawSQLText(" AND ")
               .AddSQLExpression(schemaName.FnMenuKey, "=", insertMenuKey, DbType.String)
            End With

            Using enabledPermissionsCmd As Data.Common.DbCommand = args.BuildDbCommand
               Using permissionsTrueDt As DataTable = args.DAOManager.FillManager.FillDataTable(enabledPermissionsCmd, schemaName.TableOrViewName)
                  ' One or more matching rows counts as existing. Duplicates still give True.
                  If permissionsTrueDt.Rows.Count > 0 Then
                     Return True
                  Else
                     Return False
                  End If
               End Using
            End Using


         End Function

         Private Sub ProfileActionUpdate(ByVal params As IConvertDataParams, ByVal profileLst As List(Of Guid))

            If Compare(params.OldDatabaseVersion, "4.0.13.1") = -1 Then
               ActionUpdate13_1(params, profileLst)
            End If

         End Sub

         ''' <summary>
         ''' Applies the same action list to each profile in turn. An empty list inserts nothing.
         ''' </summary>
         Private Sub ActionUpdate13_1(ByVal params As IConvertDataParams, ByVal profileLst As List(Of Guid))

            'New actions for 13.1
            For Each profileGUID As Guid In profileLst
               ' Each profile is handled completely before the next one begins. This pass runs
               ' every action key in GetActionPropertiesAndInsert.
               GetActionPropertiesAndInsert(params, profileGUID)
            Next

         End Sub

         ''' <summary>
         ''' Lists the action permissions added for 13.1 for one profile.
         ''' GetActionPropertiesThenInsertNew receives complete keys with an operation suffix. The
         ''' _AllLookup variant receives bare object names. The InsertNewAction_* helpers take fixed
         ''' values instead of copying them.
         ''' </summary>
         Private Sub GetActionPropertiesAndInsert(ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            ' Read operations of the new ActiveCallReport object copy the LIST permission of
            ' ActiveCalls. The following DELETE, INSERT and UPDATE keys copy ActiveCalls.UPDATE
            ' instead.
            GetActionPropertiesThenInsertNew("ActiveCalls.LIST", "ActiveCallReport.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("ActiveCalls.LIST", "ActiveCallReport.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("ActiveCalls.UPDATE", "ActiveCallReport.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("ActiveCalls.UPDATE", "ActiveCallReport.INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew("ActiveCalls.UPDATE", "ActiveCallReport.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("Interface911", "AliFileTransfer", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("ConfiguredSetDevice", "AS5300Phone", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccountCategory", "BillingAccountNoteCategory", params, profileGUID)
            ' Both BillingAccountSubscriberAssoc write keys copy BillingAccountOrgAssoc.INSERT.
            ' There is no LIST or SELECT key for it in this list.
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.INSERT", "BillingAccountSubscriberAssoc.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.INSERT", "BillingAccountSubscriberAssoc.INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccountFunding", "BillingCurrency", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccount", "BillingCustomerCode", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.LIST", "BillingFundedProgramAccountAssoc.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.LIST", "BillingFundedProgramAccountAssoc.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.INSERT", "BillingFundedProgramAccountAssoc.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.INSERT", "BillingFundedProgramAccountAssoc.INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccountOrgAssoc.INSERT", "BillingFundedProgramAccountAssoc.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccount", "BillingCustomerCode", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccountFunding", "BillingFundedProgramImportTemplateColumnMapping", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccountFunding", "BillingFundedProgramImportTemplateMain", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccountFunding", "BillingFundedProgramUnderfundedCostTransfer", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingCyclePlan.LIST", "BillingPeriod.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingCyclePlan.LIST", "BillingPeriod.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingCyclePlan.UPDATE", "BillingPeriod.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingCyclePlan.UPDATE", "BillingPeriod.INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingCyclePlan.UPDATE", "BillingPeriod.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("Building", "BuildingEmergencyResponseLocation", params, profileGUID)
            ' CircuitNoteCategory has no source key. InsertNewAction_AllPermissionsTrue expands it
            ' into its five operation keys with every permission True.
            InsertNewAction_AllPermissionsTrue("CircuitNoteCategory", params, profileGUID)
            InsertNewAction_AllPermissionsTrue("CircuitNotes", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("ConfiguredSetDevice", "CiscoPhone", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("ConfiguredSetDataSync", "CiscoSync", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("ConfiguredSetDevice", "ConfiguredBaseSet", params, profileGUID)
            ' The UPDATE permission copies the same object's SELECT permission, not another
            ' object's permission.
            GetActionPropertiesThenInsertNew("ConfiguredItemByAccount.SELECT", "ConfiguredItemByAccount.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillableCost", "CurrencyExchangeRate", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccount.SELECT", "DefaultAccount.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("BillingAccount.UPDATE", "DefaultAccount.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew("EmailAttachment.LIST", "EmailTemplate.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("EmailAttachment.SELECT", "EmailTemplate.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("EmailAttachment.UPDATE", "EmailTemplate.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrder", "FrameworkOrder", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingAccountFunding", "FundedProgram", params, profileGUID)
            InsertNewAction_AllPermissionsTrue("GeneralTaskNoteCategory", params, profileGUID)
            InsertNewAction_AllPermissionsTrue("GeneralTaskNotes", params, profileGUID)
            GetActionPropertiesThenInsertNew("GlobalSearch.LIST", "GlobalSearch.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("ConfiguredSetDevice", "LandRadio", params, profileGUID)
            ' The LandRadio file attachment keys each copy the matching ConfiguredSetDevice
            ' operation. For example, LandRadio.DELETEFileAttachment copies
            ' ConfiguredSetDevice.DELETE.
            GetActionPropertiesThenInsertNew("ConfiguredSetDevice.DELETE", "LandRadio.DELETEFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("ConfiguredSetDevice.INSERT", "LandRadio.INSERTFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("ConfiguredSetDevice.LIST", "LandRadio.LISTFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("ConfiguredSetDevice.SELECT", "LandRadio.SELECTFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("ConfiguredSetDevice.UPDATE", "LandRadio.UPDATEFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SetType", "LandRadioType", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("NumberPlan", "NumberPlanAlternateRange", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("NumberPlan", "NumberPlanAlternateRangeListing", params, profileGUID)
            ' Each ObjStorage operation is a single key inserted with both values True. LIST and
            ' INSERT are not added for ObjStorage.
            InsertNewAction_PermissionsTrue("ObjStorage.DELETE", params, profileGUID)
            InsertNewAction_PermissionsTrue("ObjStorage.SELECT", params, profileGUID)
            InsertNewAction_PermissionsTrue("ObjStorage.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew("Organization.LIST", "OrganizationAccountAssoc.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("Organization.UPDATE", "OrganizationAccountAssoc.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew("ConfiguredSetDevice.LIST", "PendingScriptsSets.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("SystemSettings.UPDATE", "PreventiveMaintenanceClearNotification.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SystemSettings", "PreventiveMaintenanceJob", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SystemSettings", "PreventiveMaintenanceJobEmail", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SystemSettings", "PreventiveMaintenanceJobOrderTemplate", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SystemSettings", "PreventiveMaintenanceJobProcess", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SystemSettings", "PreventiveMaintenanceJobSchedule", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("SystemSettings", "PreventiveMaintenanceJobType", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.LIST", "ServiceManagerConfiguration.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.SELECT", "ServiceManagerConfiguration.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.UPDATE", "ServiceManagerConfiguration.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.UPDATE", "ServiceManagerRuntime.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.UPDATE", "ServiceManagerRuntime.INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.LIST", "ServiceManagerRuntime.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("ServiceManagerLogging.UPDATE", "ServiceManagerRuntime.UPDATE", params, profileGUID)
            ' The SQLCommandWindow keys use the False variant, so profiles that lack them do not
            ' get them enabled.
            InsertNewAction_PermissionsFalse("SQLCommandWindow.SELECT", params, profileGUID)
            InsertNewAction_PermissionsFalse("SQLCommandWindow.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingReportConfiguration", "StandardReport", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingReportConfiguration", "StandardReportEmail", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingReportConfiguration", "StandardReportProcess", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingReportConfiguration", "StandardReportSchedule", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("BillingReportConfiguration", "StandardReportType", params, profileGUID)
            GetActionPropertiesThenInsertNew("Subscribers.LIST", "SubscriberMenuSecurity.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("Subscribers.UPDATE", "SubscriberMenuSecurity.UPDATE", params, profileGUID)
            InsertNewAction_AllPermissionsTrue("SubscriberNoteCategory", params, profileGUID)
            InsertNewAction_PermissionsTrue("TestingFramework.SELECT", params, profileGUID)
            ' UserBetaFeature uses the all-operations False variant. The False helper is not
            ' defined here.
            InsertNewAction_AllPermissionsFalse("UserBetaFeature", params, profileGUID)
            GetActionPropertiesThenInsertNew("Users.DELETE", "UserCertificate.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("Users.LIST", "UserCertificate.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("Users.SELECT", "UserCertificate.SELECT", params, profileGUID)
            GetActionPropertiesThenInsertNew("Users.UPDATE", "UserCertificate.UPDATE", params, profileGUID)
            ' Users.SelectOrgAssoc and Users.UpdateOrgAssoc copy their site association
            ' counterparts within the same Users object.
            GetActionPropertiesThenInsertNew("Users.SelectSiteAssoc", "Users.SelectOrgAssoc", params, profileGUID)
            GetActionPropertiesThenInsertNew("Users.UpdateSiteAssoc", "Users.UpdateOrgAssoc", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("VendorMediaImportProject", "VendorInvoice", params, profileGUID)
            ' The VendorInvoice file attachment keys copy the matching VendorMediaImportProject
            ' operation, in the same way the LandRadio keys do above.
            GetActionPropertiesThenInsertNew("VendorMediaImportProject.DELETE", "VendorInvoice.DELETEFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProject.INSERT", "VendorInvoice.INSERTFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProject.LIST", "VendorInvoice.LISTFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProject.SELECT", "VendorInvoice.SELECTFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProject.UPDATE", "VendorInvoice.UPDATEFileAttachment", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProjectFile.DELETE", "VendorInvoiceImportFile.DELETE", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProjectFile.INSERT", "VendorInvoiceImportFile.INSERT", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProjectFile.LIST", "VendorInvoiceImportFile.LIST", params, profileGUID)
            GetActionPropertiesThenInsertNew("VendorMediaImportProjectFile.UPDATE", "VendorInvoiceImportFile.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("VendorMediaImportProjectFile", "VendorInvoiceImportFileRawDataRow", params, profileGUID)
            GetActionPropertiesThenInsertNew("WorkOrderActivity.LIST", "WorkOrderActivityView.LIST", params, profileGUID)
            ' Cancelling a work order copies the permission of WorkOrder.DELETE, while holding
            ' one, on the hold line below, copies WorkOrder.UPDATE.
            GetActionPropertiesThenInsertNew("WorkOrder.DELETE", "WorkOrderCancel.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrderCategory", "WorkOrderExternalSystemSync", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrderCategory", "WorkOrderExternalSystemSyncFieldDefault", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrderCategory", "WorkOrderExternalSystemSyncFieldMap", params, profileGUID)
            GetActionPropertiesThenInsertNew("WorkOrder.UPDATE", "WorkOrderHold.UPDATE", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrderNotes", "WorkOrderNoteCategory", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrderNotes", "WorkProjectNote", params, profileGUID)
            GetActionPropertiesThenInsertNew_AllLookup("WorkOrderNotes", "WorkProjectNoteCategory", params, profileGUID)
            ' ConfiguredSetDevice is both the target here and the lookup argument of several
            ' earlier calls, such as AS5300Phone, CiscoPhone, ConfiguredBaseSet and the LandRadio
            ' keys. Because of that, whether the rows this call adds exist when those calls run
            ' depends on where this call sits in the list.
            GetActionPropertiesThenInsertNew_AllLookup("SetManagement", "ConfiguredSetDevice", params, profileGUID)

         End Sub

         ''' <summary>
         ''' Inserts a single action key with both values True, unless the profile already has that
         ''' key. It has no source key to copy from, and an existing row is left as it is.
         ''' </summary>
         Private Sub InsertNewAction_PermissionsTrue(ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            'Insert the row when the action key does not exist

            Dim profileactionargs As New DAODataCommand.ArgsBaseDataCommand
            ' A separate DAO manager is created per call from the conversion's connection string,
            ' in the same way as the menu helpers.
            profileactionargs.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

            ' Stopping here keeps a second run from duplicating the key or overwriting a value
            ' that was changed after the first run.
            If DoesActionKeyExist(profileactionargs.DAOManager.CreateCommandBuilder, insertActionKey, params, profileGUID) = True Then
               Exit Sub
            End If

            'Insert new action
            InsertMissingAction(profileactionargs.DAOManager.CreateCommandBuilder, profileGUID, insertActionKey, True, True)

         End Sub

         ''' <summary>
         ''' Expands one object name into the five keys NAME.DELETE, NAME.INSERT, NAME.LIST,
         ''' NAME.SELECT and NAME.UPDATE. Each missing key is inserted with both values True. For
         ''' example, "CircuitNotes" produces "CircuitNotes.DELETE" and the other four.
         ''' </summary>
         Private Sub InsertNewAction_AllPermissionsTrue(ByVal insertActionKey As String, ByVal params As IConvertDataParams, ByVal profileGUID As Guid)

            'Insert each row when the row does not exist

            Dim profileactionargs As New DAODataCommand.ArgsBaseDataCommand
            ' One DAO manager serves all five checks and inserts. Each step still requests a new
            ' command builder from it.
            profileactionargs.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)


            ' Each suffix is checked separately. A profile that already has CircuitNotes.SELECT
            ' still receives whichever of the other four keys it is missing.
            If DoesActionKeyExist(profileactionargs.DAOManager.CreateCommandBuilder, insertActionKey & ".DELETE", params, profileGUID) = False Then
               InsertMissingAction(profileactionargs.DAOManager.CreateCommandBuilder, profileGUID, insertActionKey & ".DELETE", True, True)
            End If
            ' The INSERT key gets the same existence test and fixed True values as the DELETE key
            ' above.
            If DoesActionKeyExist(profileactionargs.DAOManager.CreateCommandBuilder, insertActionKey & ".INSERT", params, profileGUID) = False Then
               InsertMissingAction(profileactionargs.DAOManager.CreateCommandBuilder, profileGUID, insertActionKey & ".INSERT", True, True)
            End If
            ' The LIST key is checked and inserted on its own, with its own builders for the check
            ' and the insert.
            If DoesActionKeyExist(profileactionargs.DAOManager.CreateCommandBuilder, insertActionKey & ".LIST", params, profileGUID) = False Then
               InsertMissingAction(profileactionargs.DAOManager.CreateCommandBuilder, profileGUID, insertActionKey & ".LIST", True, True)
            End If
            ' If the SELECT key exists, it is left alone. Only the other suffixes the profile
            ' lacks are added.
            If DoesActionKeyExist(profileactionargs.DAOManager.CreateCommandBuilder, insertActionKey & ".SELECT", params, profileGUID) = False Then
               InsertMissingAction(profileactionargs.DAOManager.CreateCommandBuilder, profileGUID, insertActionKey & ".SELECT", True, True)
            End If
            ' The UPDATE key is the last of the five. Once it is handled, the profile holds all
            ' five operation keys for the object.
            If DoesActionKeyExist(profileactionargs.DAOManager.CreateCommandBuilder, insertActionKey & ".UPDATE", params, profileGUID) = False Then
               InsertMissingAction(profileactionargs.DAOManager.CreateCommandBuilder, profileGUID, insertActionKey & ".UPDATE", True, True)
            End If

         End Sub

      End Class
   End Class
End Namespace
