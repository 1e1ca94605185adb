' Data conversions for a database upgrade. Each class derives from BaseConvertData and reports a
' name, a required version, when it runs relative to table and view creation or discrepancy
' changes, and whether it is skipped or always run. Each RunConversion builds its own SQL Server
' DAO manager from params.ConnectionStringSQL. It then either builds SQL with an ICommandBuilder
' and executes it, or hands the manager to a repair helper that reports through params.Progress.
' Several conversions first read existing data, such as whether a table exists, a row with a given
' name, or rows already copied to a backup table, so that running them again adds no duplicate
' rows. Inside a class the private steps run in a fixed order because later steps read what
' earlier ones wrote.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.Repair
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.Extensions

Namespace Schema

    Partial Public Class Conversions


        Partial Public Class UserActivityLogIndexRepair
            Inherits BaseConvertData
            ''' <summary>
            ''' Opens one connection for both calls and closes it when the Using block ends. The
            ''' field detail table has its constraints removed first, then the activity log table.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Const TABLE_UserActivityLog As String = "User_Activity_Log"
                Dim daoManger As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Using conManager As IConnectionManager = daoManger.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
                    ' The updater is bound to conManager, so it is only used inside the Using
                    ' block while that connection is open.
                    Dim updater As New DDL.ApplyDatabaseChanges(conManager)
                    updater.RemoveConstraintsOnTable("UserActivityLogFieldDetail")
                    updater.RemoveConstraintsOnTable(TABLE_UserActivityLog)
                    updater = Nothing
                End Using 'conManager disposal
            End Sub
            ''' <summary>
            ''' Returning False means this repair is never skipped by the conversion runner's skip
            ''' check.
            ''' </summary>
            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Replaces NULL values with False in two boolean columns of the vendor media import
        ''' template table. After this, every row holds True or False, which matches the stated aim
        ''' that the columns stop allowing nulls. It is set to run before discrepancy changes.
        ''' </summary>
        Public Class VendorMediaImportTemplateMakeBooleanRequired
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Update VendorMediaImportTemplate table's boolean fields to not allow nulls"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.19100"
                End Get
            End Property
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property


            Public Sub New()

            End Sub

            ''' <summary>
            ''' Both updates share one args object and therefore one DAO manager. They run as two
            ''' separate statements, cell phone import first and then disabled.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim args As New DAODataCommand.ArgsBaseDataCommand With {
                    .DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                }
                RunConversion_CellPhoneImport(args)
                RunConversion_Disabled(args)
            End Sub

            ''' <summary>
            ''' Builds UPDATE &lt;table&gt; SET Cell_Phone_Import = False WHERE the column is not
            ''' True, with NULL rows included. Example: rows holding NULL, False and True end as
            ''' False, False and True. Only the NULL row actually changes value; the True row is
            ''' untouched.
            ''' </summary>
            Private Sub RunConversion_CellPhoneImport(ByVal args As DAODataCommand.ArgsBaseDataCommand)
                Dim VendorMediaImportTemplateSchema As New Table.VendorMediaImportTemplate

                Dim cmdBuilder As ICommandBuilder = args.DAOManager.CreateCommandBuilder()
                cmdBuilder.AddUpdateClause()
                cmdBuilder.AddRawSQLText(VendorMediaImportTemplateSchema.TableName)
                cmdBuilder.AddSQLSetExpression(VendorMediaImportTemplateSchema.Fn(Table.VendorMediaImportTemplate.Fields.Cell_Phone_Import), "=", False, DbType.Boolean)
                cmdBuilder.AddWhereClause()
                ' The OrNull form is used for the WHERE test because in SQL a NULL column never
                ' satisfies != True on its own. Without it the NULL rows, which are the ones this
                ' conversion targets, would not be updated.
                cmdBuilder.AddSQLValueOrNullExpression(VendorMediaImportTemplateSchema.Fn(Table.VendorMediaImportTemplate.Fields.Cell_Phone_Import), "!=", True, DbType.Boolean)

                ' The built DbCommand is disposed after execution. The affected row count returned
                ' by ExecuteNonQuery is not used here.
                Using sqlCmd As DbCommand = cmdBuilder.BuildDbCommand
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(sqlCmd)
                End Using
            End Sub

            ''' <summary>
            ''' Same statement shape as the cell phone import step, applied to the Disabled column.
            ''' It is kept as its own update so each column's WHERE test only looks at that column.
            ''' </summary>
            Private Sub RunConversion_Disabled(ByVal args As DAODataCommand.ArgsBaseDataCommand)
                Dim VendorMediaImportTemplateSchema As New Table.VendorMediaImportTemplate

                Dim cmdBuilder As ICommandBuilder = args.DAOManager.CreateCommandBuilder()
                cmdBuilder.AddUpdateClause()
                cmdBuilder.AddRawSQLText(VendorMediaImportTemplateSchema.TableName)
                cmdBuilder.AddSQLSetExpression(VendorMediaImportTemplateSchema.Fn(Table.VendorMediaImportTemplate.Fields.Disabled), "=", False, DbType.Boolean)
                cmdBuilder.AddWhereClause()
                cmdBuilder.AddSQLValueOrNullExpression(VendorMediaImportTemplateSchema.Fn(Table.VendorMediaImportTemplate.Fields.Disabled), "!=", True, DbType.Boolean)

                Using sqlCmd As DbCommand = cmdBuilder.BuildDbCommand
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(sqlCmd)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


#Region "InsertUpdateEmailTemplates"
        ''' <summary>
        ''' Email template data is refreshed by handing a SQL Server DAO manager to the
        ''' UpdateEmailTemplates repair. The class also returns True for AlwaysRun, alongside its
        ''' NeededVersion.
        ''' </summary>
        Public Class InsertUpdateEmailTemplates
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Update email template data"
                End Get
            End Property


            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.17310"
                End Get
            End Property


            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property


            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                ' The repair helper receives only the DAO manager. Progress reporting goes through
                ' params.Progress when RunRepair is called.
                Dim updater As New Unique.CAIRS.Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates(daoMgr)


                updater.RunRepair(params.Progress)


            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property


            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class
#End Region

#Region "InsertUpdateCustomerCodeNoticeTemplates"
        ''' <summary>
        ''' Seeds two customer code notice templates, "Funding Request" and "Bill Notification",
        ''' when they are missing. Each template is one main row plus one empty body row linked to
        ''' it. Because AlwaysRun is True, the per-name existence check is what keeps repeated runs
        ''' from inserting the same template twice.
        ''' </summary>
        Public Class InsertUpdateCustomerCodeNoticeTemplates
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Update customer code notice template"
                End Get
            End Property


            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.17402"
                End Get
            End Property


            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property


            ''' <summary>
            ''' Leaves without doing anything when the customer code notice main table does not
            ''' exist, so no insert is attempted against a missing table. The TableExists command is
            ''' disposed before the inserts start.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim schema As New QuerySchema
                Dim ddArgs As New DAODataCommand.ArgsBaseDataCommand()

                ddArgs.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Using tblExists As New DDL.Command.TableExists(ddArgs)
                    If tblExists.Exists(schema.customerCodeNoticeMain.TableOrViewName) = False Then Exit Sub
                End Using
                ' Reuses the DAO manager created for the existence check, so the check and the
                ' inserts use the same connection string.
                RunConversion_CreateNewCustomerCodeNotice(ddArgs.DAOManager)
            End Sub

            ''' <summary>
            ''' Each notice name is checked and inserted on its own. If "Funding Request" already
            ''' exists, "Bill Notification" can still be created.
            ''' </summary>
            Public Sub RunConversion_CreateNewCustomerCodeNotice(ByVal daoCore As IDAOManager)
                RunConversion_CreateNewCustomerCodeNotice_NoticeTypes(daoCore, "Funding Request")
                RunConversion_CreateNewCustomerCodeNotice_NoticeTypes(daoCore, "Bill Notification")
            End Sub

            ''' <summary>
            ''' Looks up the main row's GUID by notice name. If a GUID is found, the method returns.
            ''' Otherwise it inserts a main row with a new GUID and then a body row pointing to it.
            ''' Example: on a first run nothing is found for "Funding Request". The main row is
            ''' inserted with new GUID G, and a body row is inserted with its own new GUID and
            ''' NoticeTemplateGUID = G. On the next run G is found and the method exits.
            ''' </summary>
            Public Sub RunConversion_CreateNewCustomerCodeNotice_NoticeTypes(ByVal daoCore As IDAOManager, ByVal noticeName As String)
                Dim schema As New QuerySchema
                Dim ID As Guid

                Dim cmdBuilder As ICommandBuilder
                cmdBuilder = daoCore.CreateCommandBuilder()
                cmdBuilder.AddRawSQLText(String.Format("SELECT {0} FROM {1} WHERE ", schema.customerCodeNoticeMain.FnGUID, schema.customerCodeNoticeMain.TableOrViewName))
                cmdBuilder.AddSQLExpression(schema.customerCodeNoticeMain.FnNoticeName, "=", noticeName, DbType.String)

                Using cmd As DbCommand = cmdBuilder.BuildDbCommand
                    ' The scalar result is converted to a Guid. The test below treats an empty
                    ' Guid as "no template with this name yet".
                    ID = GuidHelper.ObjectToGuid(daoCore.ExecutionManager.ExecuteScalar(cmd))
                End Using
                If IsGuidEmpty(ID) = False Then Exit Sub
                ID = Guid.NewGuid()

                'main insert
                cmdBuilder = daoCore.CreateCommandBuilder()
                ' The main row must be inserted first because its GUID (ID) is the value the body
                ' row stores as NoticeTemplateGUID. Both values are passed as parameters rather
                ' than spliced into the SQL text.
                cmdBuilder.AddRawSQLText(String.Format("INSERT INTO {0} ({1}, {2}) VALUES (", schema.customerCodeNoticeMain.TableOrViewName, schema.customerCodeNoticeMain.FnGUID, schema.customerCodeNoticeMain.FnNoticeName))
                cmdBuilder.AddSQLParameter(schema.customerCodeNoticeMain.FnGUID, ID, DbType.Guid)
                cmdBuilder.AddRawSQLText(", ")
                cmdBuilder.AddSQLParameter(schema.customerCodeNoticeMain.FnNoticeName, noticeName, DbType.String)
                cmdBuilder.AddRawSQLText(")")
                Using cmd As DbCommand = cmdBuilder.BuildDbCommand
                    daoCore.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

                'body insert, no content as body null
                cmdBuilder = daoCore.CreateCommandBuilder()
                ' Only the body's own GUID and its link to the main row are written. The
                ' template's body content columns are left unset.
                cmdBuilder.AddRawSQLText(String.Format("INSERT INTO {0} ({1}, {2}) VALUES (", schema.customerCodeNoticeBody.TableOrViewName, schema.customerCodeNoticeBody.FnGUID, schema.customerCodeNoticeBody.FnNoticeTemplateGUID))
                cmdBuilder.AddSQLParameter(schema.customerCodeNoticeBody.FnGUID, Guid.NewGuid, DbType.Guid)
                cmdBuilder.AddRawSQLText(", ")
                cmdBuilder.AddSQLParameter(schema.customerCodeNoticeBody.FnNoticeTemplateGUID, ID, DbType.Guid)
                cmdBuilder.AddRawSQLText(")")
                Using cmd As DbCommand = cmdBuilder.BuildDbCommand
                    daoCore.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property


            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Holds the schema-name objects for the main and body tables. A fresh instance is
            ''' created in each method that builds SQL.
            ''' </summary>
            Private Class QuerySchema
                Public customerCodeNoticeMain As New DTO.Table.CustomerCodeNoticeMain.SchemaName
                Public customerCodeNoticeBody As New DTO.Table.CustomerCodeNoticeBody.SchemaName
            End Class
        End Class
#End Region

#Region "SP"
        ''' <summary>
        ''' Default SP menu management records are created by
        ''' DefaultPrivilegesManager.CreateMissingDefaults. AlwaysRun is True, so that helper is
        ''' called on each run.
        ''' </summary>
        Public Class SPMenuManagementCreateDefaultRecords
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Create SP Menu Management Default Records"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.59"
                End Get
            End Property

            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property
            ''' <summary>
            ''' Only a DAO manager is passed to the privileges manager. Nothing from params other
            ''' than the connection string is used.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)
                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim menuMgr As New Unique.SP.Security.DefaultPrivilegesManager(daoMgr)
                menuMgr.CreateMissingDefaults()
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property


        End Class
#End Region

        Public Class BackupOldAccountGuidReferences
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Backup Old Account Guid References"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.11.200"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Orphan certified bill records are removed by the RemoveOrphanCertifiedBillRecords repair
        ''' helper, which reports through params.Progress.
        ''' </summary>
        Public Class Convert4_0_11_RemoveOrphanCertifiedBillRecords
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Remove Orphan Certified Bill Records"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.11.116"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim rep As New CAIRS.Common.Helpers.DAOCore.Repair.RemoveOrphanCertifiedBillRecords.Conversion(daoMgr)
                rep.RunRepair(params.Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Billed history is rounded by the RoundBilledHistory repair helper, which reports through
        ''' params.Progress.
        ''' </summary>
        Public Class Convert4_0_11_RoundBilledHistory
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Round Billed History"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.12.11"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim rep As New CAIRS.Common.Helpers.DAOCore.Repair.RoundBilledHistory.Conversion(daoMgr)
                rep.RunRepair(params.Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class Convert4_0_11_UpdatePreviousReimburable
        End Class

        ''' <summary>
        ''' Moves accounting entries with the call charges charge type that belong to billed
        ''' assignments whose item type is not a call charge. Matching rows are copied into the
        ''' backup table and then deleted from the accounts table. Only rows whose GUID is already
        ''' in the backup are deleted, so a row is never deleted before it has been copied.
        ''' </summary>
        Public Class Convert_4_0_11_RemoveCallChargeTypeForEquipmentAndServiceAccountingEntries
            Inherits BaseConvertData

            ''' <summary>
            ''' The three schema objects supply table and column names for every query in this
            ''' class. One instance of each is shared by all of them.
            ''' </summary>
            Private Property SchAccount As New Table.BilledAssignmentAccounts
            Private Property SchBackup As New Table.BilledAssignmentAccountsBackup
            Private Property SchBillAssn As New Table.BilledAssignment

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Remove Call Charge Type for Equipment and Service Accounting Entries"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.11.106"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            ''' <summary>
            ''' Runs delete, backup, delete. The first delete removes rows copied in an earlier run
            ''' but still in the accounts table. The second delete removes the rows just copied.
            ''' Both counts are added together for the progress message. Example: with 5 matching
            ''' rows and an empty backup, the first delete removes 0, the backup copies 5 and the
            ''' second delete removes 5, giving a total of 5. AlreadyRun is then True, so no further
            ''' insert happens.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim callChargesRemoved As Integer = DeleteCallChargeEntriesAlreadyInBackup(daoMgr)
                BackupCallChargeEntries(daoMgr)
                callChargesRemoved += DeleteCallChargeEntriesAlreadyInBackup(daoMgr)

                ' The backup check runs after the deletes. An extra backup insert happens only
                ' while the backup table still has no rows at all.
                Dim isBackupAlreadyCreated As Boolean = AlreadyRun(daoMgr)
                If Not isBackupAlreadyCreated Then
                    BackupCallChargeEntries(daoMgr)
                End If

                ' A message is posted only when at least one entry was deleted. A run with nothing
                ' left to move reports nothing.
                If callChargesRemoved > 0 Then
                    params.Progress.UpdateProgressMessage(callChargesRemoved.ToString & " accounting entries that are no longer needed were backed up and deleted.")
                End If
            End Sub

            ''' <summary>
            ''' Runs SELECT TOP 1 GUID FROM the backup table. It returns True as soon as any row
            ''' exists with a non-empty GUID, whatever the row's contents, so an empty table gives
            ''' False.
            ''' </summary>
            Private Function AlreadyRun(ByVal daoManager As IDAOManager) As Boolean
                Dim qCommand As ICommandBuilder = daoManager.CreateCommandBuilder()
                qCommand.AddSelectClause()
                qCommand.AddTopClause(1)
                qCommand.AddRawSQLText(SchBackup.Fn(Table.BilledAssignmentAccounts.Fields.GUID))
                qCommand.AddFromClause()
                qCommand.AddRawSQLText(SchBackup.TableName)

                Using qSqlCmd As DbCommand = qCommand.BuildDbCommand
                    ' GuidHelper.IsGuidValueEmpty takes the raw scalar, and the result is negated
                    ' so that a returned GUID means the backup was already created.
                    Return Not GuidHelper.IsGuidValueEmpty(daoManager.ExecutionManager.ExecuteScalar(qSqlCmd))
                End Using
            End Function

            ''' <summary>
            ''' The group holds two items: the entry's charge type equals call charges, and the
            ''' billed assignment's item type is not call charge. Both enum values are cast to Byte
            ''' to match DbType.Byte. The insert and the delete both use this filter, so they target
            ''' the same rows.
            ''' </summary>
            Private Function GetCallChargeToRemoveSearch() As Group
                Dim grp As New Group
                grp.AddItemToSearch(New Item(SchAccount.Fn(Table.BilledAssignmentAccounts.Fields.ChargeType), "=", CType(DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges, Byte), DbType.Byte))
                grp.AddItemToSearch(New Item(SchBillAssn.Fn(Table.BilledAssignment.Fields.Item_Type), "<>", CType(DTO.Table.BilledAssignment.ItemType.CallCharge, Byte), DbType.Byte))

                Return grp
            End Function

            ''' <summary>
            ''' Builds INSERT INTO backup SELECT all from accounts, inner joined to billed
            ''' assignment on BilledAssignmentGUID and filtered by the call charge group. No column
            ''' list is given, so the selected columns must line up in count and order with the
            ''' backup table's columns.
            ''' </summary>
            Private Sub BackupCallChargeEntries(ByVal daoManager As IDAOManager)
                Dim qCommand As ICommandBuilder = daoManager.CreateCommandBuilder()
                qCommand.AddRawSQLText("INSERT INTO ")
                qCommand.AddRawSQLText(SchBackup.TableName)
                qCommand.AddRawSQLText(" ")
                qCommand.AddSelectAllFromTable(SchAccount.TableName)
                qCommand.AddInnerJoin(SchAccount.TableName, SchAccount.Fn(Table.BilledAssignmentAccounts.Fields.BilledAssignmentGUID), SchBillAssn.TableName, SchBillAssn.Fn(Table.BilledAssignment.Fields.GUID))
                qCommand.AddWhereClauseFromSearchGroup(GetCallChargeToRemoveSearch)

                Using qSqlCmd As DbCommand = qCommand.BuildDbCommand
                    daoManager.ExecutionManager.ExecuteNonQuery(qSqlCmd)
                End Using
            End Sub

            ''' <summary>
            ''' Deletes from the accounts table every row whose GUID appears in a subquery over the
            ''' backup table. The subquery joins the backup to billed assignment and applies the
            ''' same call charge filter. The return value is the affected row count from
            ''' ExecuteNonQuery, which RunConversion sums for its message.
            ''' </summary>
            Private Function DeleteCallChargeEntriesAlreadyInBackup(ByVal daoManager As IDAOManager) As Integer
                Dim qCommand As ICommandBuilder = daoManager.CreateCommandBuilder()
                qCommand.AddRawSQLText("DELETE FROM ")
                qCommand.AddRawSQLText(SchAccount.TableName)
                qCommand.AddWhereClause()
                qCommand.AddRawSQLText(SchAccount.Fn(Table.BilledAssignmentAccounts.Fields.GUID))
                qCommand.AddRawSQLText(" IN (")
                qCommand.AddSelectClause()
                qCommand.AddRawSQLText(SchBackup.Fn(Table.BilledAssignmentAccounts.Fields.GUID))
                qCommand.AddFromClause()
                qCommand.AddInnerJoin(SchBackup.TableName, SchBackup.Fn(Table.BilledAssignmentAccounts.Fields.BilledAssignmentGUID), SchBillAssn.TableName, SchBillAssn.Fn(Table.BilledAssignment.Fields.GUID))
                qCommand.AddWhereClauseFromSearchGroup(GetCallChargeToRemoveSearch)
                ' Closes the IN ( opened before the subquery. Without it the statement is
                ' malformed.
                qCommand.AddRawSQLText(")")

                Using qSqlCmd As DbCommand = qCommand.BuildDbCommand
                    Return daoManager.ExecutionManager.ExecuteNonQuery(qSqlCmd)
                End Using
            End Function

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class Convert4_0_11_TransferCustomDropdowns
            Inherits BaseConvertData

            ''' <summary>
            ''' Shared schema names for the custom dropdown main and field tables. It is ReadOnly,
            ''' so every step reads the same instance.
            ''' </summary>
            Private ReadOnly Sch As New RelatedSchema

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Transfer Custom Dropdowns"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.12.12"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            ''' <summary>
            ''' The three steps run in this order against one DAO manager. Custom dropdown fields
            ''' are inserted first, before the value step and the delete step run.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoMgr As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                RunConversion_ConvertDropdownFields(daoMgr, params)
                RunConversion_ConvertDropdownValues(daoMgr, params)
                RunConversion_DeleteOldCustomDropdownData(daoMgr, params)
            End Sub

            ''' <summary>
            ''' Inserts into the custom dropdown field table each distinct Field_Name from the main
            ''' table that is not yet in the field table. Example: main holds names A, A and B, and
            ''' the field table already has B. One row, A, is inserted and the message reports 1.
            ''' Running the step again inserts 0 rows, since every name is then present.
            ''' </summary>
            Private Sub RunConversion_ConvertDropdownFields(ByVal daoCore As IDAOManager, ByVal params As IConvertDataParams)
                Dim cmd As ICommandBuilder = daoCore.CreateCommandBuilder()
                cmd.AddRawSQLText("INSERT INTO ")
                cmd.AddRawSQLText(Sch.CustomDropdownField.TableName)
                cmd.AddRawSQLText("(")
                cmd.AddRawSQLText(Sch.CustomDropdownField.Fn(Table.CustomDropdownField.Fields.Field_Name))
                cmd.AddRawSQLText(") ")
                cmd.AddSelectClause()
                ' DISTINCT collapses repeated names from the main table, so each field name is
                ' inserted at most once per run.
                cmd.AddRawSQLText("DISTINCT ")
                cmd.AddRawSQLText(Sch.CustomDropdownMain.Fn(Table.CustomDropdownMain.Fields.Field_Name))
                cmd.AddFromClause()
                cmd.AddRawSQLText(Sch.CustomDropdownMain.TableName)
                cmd.AddWhereClause()
                cmd.AddRawSQLText(Sch.CustomDropdownMain.Fn(Table.CustomDropdownMain.Fields.Field_Name))
                cmd.AddRawSQLText(" NOT IN ")
                cmd.AddRawSQLText("(")
                cmd.AddSelectClause()
                cmd.AddRawSQLText(Sch.CustomDropdownField.Fn(Table.CustomDropdownField.Fields.Field_Name))
                cmd.AddFromClause()
                cmd.AddRawSQLText(Sch.CustomDropdownField.TableName)
                cmd.AddRawSQLText(")")

                Using qSqlCmd As DbCommand = cmd.BuildDbCommand
                    ' The affected row count is the number of new field rows. It is reported
                    ' through params.Progress so the upgrade log shows how many fields were
                    ' converted.
                    Dim recordsAffected As Integer = daoCore.ExecutionManager.ExecuteNonQuery(qSqlCmd)
                    params.Progress.UpdateProgressMessage(System.String.Concat("Converted ", recordsAffected.ToString, " field custom dropdowns."))
                End Using
            End Sub

        End Class
    End Class
End Namespace
