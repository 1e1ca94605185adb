' Holds a set of one-time database conversions, each a class derived from BaseConvertData; most
' report a conversion name, the version they belong to and the stage of the upgrade they run in.
' Each conversion opens a SQL Server DAO manager from the connection string in the params. It then
' builds statements as SQL text in a command builder, turns them into commands with BuildDbCommand
' and runs them with ExecuteNonQuery. Several conversions move settings from profiles onto users.
' They first add any missing columns from the schema definitions, then update users reached
' through UserProfileAssociation. Others copy custom dropdown values to guid-keyed rows, zero
' reimbursable equipment charges, drop the constraints on one table and copy TCO account links
' into a direct association table.
Imports Unique.CoreBase.Utilities.Base
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DDL

Namespace Schema

    Partial Public Class Conversions

        ''' <summary>
        ''' Switch the custom field dropdown values from host keyed to guid keyed before the table creation routine runs, 
        ''' so the dropdown conversion is only run once.  
        ''' </summary>
        ''' <remarks></remarks>

        Partial Public Class Convert4_0_11_TransferCustomDropdowns

            Inherits BaseConvertData

            ''' <summary>
            ''' Starting in 4.0.11 custom field dropdowns are related to the field via guid instead of a host/keycode combination that 
            ''' returned a custom field name.  This allows our system to properly handle the situtation where a field might appear in
            '''  more than on visit, activity or site visit.  Convert any old, un-converted dropdown values to the new format.
            ''' </summary>
            ''' <param name="daoCore"></param>
            ''' <remarks></remarks>

            Private Sub RunConversion_ConvertDropdownValues(ByVal daoCore As IDAOManager, ByVal params As IConvertDataParams)

                ' Builds an INSERT ... SELECT that copies dropdown values from the host-keyed
                ' lists into CustomDropdownFieldValues, once for each custom field whose
                ' Field_Name matches the list, keyed by that field's GUID rather than by the list.
                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText("INSERT INTO ")

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.TableName)

                cmdBuilder.AddRawSQLText(" (")

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.CustomDropdownMainGUID))

                cmdBuilder.AddCommaToSQLText()

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.Value))

                cmdBuilder.AddCommaToSQLText()

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.Notes))

                cmdBuilder.AddRawSQLText(") ")

                cmdBuilder.AddSelectClause()

                ' The selected columns match the insert list by position: the field GUID fills
                ' CustomDropdownMainGUID, then Value and Notes are copied from the old list
                ' values.
                cmdBuilder.AddRawSQLText(Sch.CustomDropdownField.Fn(CustomDropdownField.Fields.GUID, True))

                cmdBuilder.AddCommaToSQLText()

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownValues.Fn(CustomDropdownValues.Fields.Value, True))

                cmdBuilder.AddCommaToSQLText()

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownValues.Fn(CustomDropdownValues.Fields.Notes, True))

                cmdBuilder.AddFromClause()

                ' The first join links each list in CustomDropdownMain to its values by list GUID.
                ' The second join fans each list out to every CustomDropdownField row with the
                ' same Field_Name. For example, a list with values A and B, whose field name is
                ' used by two fields, yields four candidate rows.
                cmdBuilder.AddInnerJoin(Sch.CustomDropdownMain.TableName,
                                        Sch.CustomDropdownMain.Fn(CustomDropdownMain.Fields.GUID),
                                        Sch.CustomDropdownValues.TableName,
                                        Sch.CustomDropdownValues.Fn(CustomDropdownValues.Fields.CustomDropdownMainGUID),
                                        True,
                                        Nothing,
                                        False)

                cmdBuilder.AddInnerJoin(Sch.CustomDropdownMain.TableName,
                                        Sch.CustomDropdownMain.Fn(CustomDropdownMain.Fields.Field_Name),
                                        Sch.CustomDropdownField.TableName,
                                        Sch.CustomDropdownField.Fn(CustomDropdownField.Fields.Field_Name),
                                        False,
                                        Nothing,
                                        False)

                ' OUTER APPLY looks for an already converted row with the same field GUID and the
                ' same value. When there is none, the applied row V comes back with a null GUID
                ' instead of dropping the outer row.
                cmdBuilder.AddOuterApplyClause()

                cmdBuilder.AddRawSQLText("(")

                cmdBuilder.AddSelectClause()

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.GUID))

                cmdBuilder.AddFromClause()

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.TableName)

                cmdBuilder.AddWhereClause()

                cmdBuilder.AddCompareFieldExpression(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.CustomDropdownMainGUID, True),
                                                     "=",
                                                     Sch.CustomDropdownField.Fn(CustomDropdownField.Fields.GUID, True))

                cmdBuilder.AddAndClause()

                cmdBuilder.AddCompareFieldExpression(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.Value, True),
                                                     "=",
                                                     Sch.CustomDropdownValues.Fn(CustomDropdownValues.Fields.Value, True))

                cmdBuilder.AddRawSQLText(")")

                cmdBuilder.AddRawSQLText(" AS V ")

                ' Keeping only rows where V's GUID is null skips pairs that were converted before,
                ' so running the copy again adds only what is missing. In the example above, if A
                ' is already stored for one of the two fields, three rows are inserted.
                cmdBuilder.AddWhereClause()

                cmdBuilder.AddRawSQLText(" V.")

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownFieldValues.Fn(CustomDropdownFieldValues.Fields.GUID))

                cmdBuilder.AddRawSQLText(" IS NULL")

                Using cmd = cmdBuilder.BuildDbCommand(True)

                    Dim _numAdded = daoCore.ExecutionManager.ExecuteNonQuery(cmd)

                    ' ExecuteNonQuery returns the number of inserted rows, and that count is
                    ' reported through the progress message.
                    params.Progress.UpdateProgressMessage("Converted " & _numAdded.ToString & " field custom dropdown values.")

                End Using

            End Sub

            ''' <summary>
            ''' Deletes every row of CustomDropdownMain, with no WHERE clause. The copy above reads
            ''' its lists from this table, so this delete must run after it; run first, the copy
            ''' would find nothing to convert.
            ''' </summary>
            Private Sub RunConversion_DeleteOldCustomDropdownData(ByVal daoCore As IDAOManager, ByVal params As IConvertDataParams)

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText("DELETE FROM ")

                cmdBuilder.AddRawSQLText(Sch.CustomDropdownMain.TableName)

                Using cmd = cmdBuilder.BuildDbCommand(True)

                    Dim _numDeleted = daoCore.ExecutionManager.ExecuteNonQuery(cmd)

                    params.Progress.UpdateProgressMessage("Deleted " & _numDeleted.ToString & " old custom dropdown lists.")

                End Using

            End Sub

            ''' <summary>
            ''' Set SkipThisConversion to False if you want it to run.  Set back to True and run a conversion 
            ''' to prevent the conversion from running again next time conversions are run.
            ''' </summary>
            ''' <value></value>
            ''' <remarks></remarks>
            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    ' Returning False leaves this conversion eligible to run, per the summary
                    ' above.
                    Return False
                End Get
            End Property

            Private Class RelatedSchema
                Public ReadOnly Property CustomDropdownMain As New CustomDropdownMain
                Public ReadOnly Property CustomDropdownValues As New CustomDropdownValues
                Public ReadOnly Property CustomDropdownField As New CustomDropdownField
                Public ReadOnly Property CustomDropdownFieldValues As New CustomDropdownFieldValues
            End Class

        End Class

        ''' <summary>
        ''' Changes ChargeAmount to zero for only records linked to reimbursable equipment.
        ''' </summary>

        Public Class UpdateBilledMissionFundedChargeField

            Inherits BaseConvertData


            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Update Billed Mission Funded Charge Field"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.11.107"
                End Get
            End Property

            ''' <summary>
            ''' Scheduled after table and view creation. The profile-to-user conversions below
            ''' instead run before discrepancy changes and add their own missing columns.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            ''' <summary>
            ''' Applies the same update to the one-time and the recurring billed equipment tables
            ''' through one DAO manager. Each call touches only its own table, so the order of the
            ''' two calls does not change the result.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)

                Dim daoManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim sch As New EquipmentServiceBilledRecurring

                RunConversion_ByChargeType(New EquipmentServiceBilledOneTime, daoManager)

                RunConversion_ByChargeType(New EquipmentServiceBilledRecurring, daoManager)

            End Sub

            ''' <summary>
            ''' Builds UPDATE on the table or view that sch names. The
            ''' IBilledAssignmentItemEquipmentBase interface supplies the column names, so one
            ''' method serves both charge types. Values go in through AddSQLExpression with an
            ''' explicit DbType instead of being written into the SQL text.
            ''' </summary>
            Private Sub RunConversion_ByChargeType(sch As IBilledAssignmentItemEquipmentBase, daoManager As IDAOManager)

                Dim cmdBuilder = daoManager.CreateCommandBuilder

                cmdBuilder.AddUpdateClause()

                cmdBuilder.AddRawSQLText(sch.TableOrViewName)

                cmdBuilder.AddSetClause()

                ' The SET list copies the current charge into FnMissionFundedChargeAmount and zeroes ChargeAmount
                ' in one statement. SQL Server evaluates every right-hand side against the row as
                ' it was before the update, so the copied value is the old charge. For example, a
                ' charge of 125.00 is copied and ChargeAmount becomes 0.
                cmdBuilder.AddCompareFieldExpression(sch.FnMissionFundedChargeAmount(False), "=", sch.FnChargeAmount)

                cmdBuilder.AddCommaToSQLText()

                cmdBuilder.AddSQLExpression(sch.FnChargeAmount, "=", 0, DbType.Decimal)

                ' Only reimbursable rows qualify, and only while the mission funded charge is still 0 and the
                ' charge is not yet 0. After one run the charge is 0, so a second run changes
                ' nothing. A row that already had a zero charge is never touched.
                cmdBuilder.AddWhereClause()

                cmdBuilder.AddSQLExpression(sch.FnIsChargeReimbursable(False), "=", True, DbType.Boolean)

                cmdBuilder.AddAndClause()

                cmdBuilder.AddSQLExpression(sch.FnMissionFundedChargeAmount(False), "=", 0, DbType.Decimal)

                cmdBuilder.AddAndClause()

                cmdBuilder.AddSQLExpression(sch.FnChargeAmount, "<>", 0, DbType.Decimal)

                ' The updated row count is discarded, and no progress message is written for this
                ' conversion.
                Using cmd = cmdBuilder.BuildDbCommand(True)

                    daoManager.ExecutionManager.ExecuteNonQuery(cmd)

                End Using

            End Sub


            ''' <summary>
            ''' Set SkipThisConversion to False if you want it to run.  Set back to True and run a conversion 
            ''' to prevent the conversion from running again next time conversions are run.
            ''' </summary>
            ''' <value></value>
            ''' <remarks></remarks>

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Copies the system administrator setting from profiles onto the users linked to them. It
        ''' also marks subscribers as portal administrators when their profile carries that setting.
        ''' </summary>
        Public Class MoveSystemAdminFromProfileToUser

            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Transfer System Admin setting from Profile to User"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.12.2"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' Builds: update User set flag = 1 where GUID in (select UserGUID from
            ''' UserProfileAssociation join Profile on ProfileGUID = Profile.GUID where flag = 1).
            ''' The inner filter reuses placeholder {1}, the same column text, and {2}, the same
            ''' literal 1. A user linked to several profiles is set once if any profile matches.
            ''' Users with no matching profile keep their current value, because nothing is ever set
            ''' to 0.
            ''' </summary>
            Private Function GetUserUpdateCommand(daoCore As IDAOManager) As Data.Common.DbCommand

                Dim sch As New User
                Dim upaSch As New UserProfileAssociation
                Dim profSch As New Profile

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText(String.Format("update {0} set {1} = {2} where {3} in (select {4} from {5} join {6} on {7} = {8} where {1} = {2})",
                    sch.TableName,
                    sch.Fn(User.Fields.Is_System_Administrator),
                    1, 'True ain't working correctly.
                    sch.Fn(User.Fields.GUID),
                    upaSch.Fn(UserProfileAssociation.Fields.UserGUID, True),
                    upaSch.TableName,
                    profSch.TableName,
                    upaSch.Fn(UserProfileAssociation.Fields.ProfileGUID, True),
                    profSch.Fn(Profile.Fields.GUID, True)))

                Return cmdBuilder.BuildDbCommand(True)

            End Function

            ''' <summary>
            ''' Sets Is_Portal_Administrator to 1 on each subscriber whose ProfileGUID equals the
            ''' GUID of a Profile row with Is_System_Administrator = 1. That profile column is named
            ''' by a literal string rather than a schema field. Placeholder {2} supplies the literal
            ''' 1 both in the SET and in the filter.
            ''' </summary>
            Private Function GetSubscriberUpdateCommand(daoCore As IDAOManager) As Data.Common.DbCommand

                Dim sch As New SubscriberMain
                Dim profSch As New Profile

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText(String.Format("update {0} set {1} = {2} where {3} in (select {4} from {5} where {6} = {2})",
                    sch.TableName,
                    sch.Fn(SubscriberMain.Fields.Is_Portal_Administrator),
                    1, 'True ain't working correctly.
                    sch.Fn(SubscriberMain.Fields.ProfileGUID),
                    profSch.Fn(Profile.Fields.GUID, True),
                    profSch.TableName,
                    "Is_System_Administrator"))

                Return cmdBuilder.BuildDbCommand(True)

            End Function

            ''' <summary>
            ''' The column checks on User and SubscriberMain run first, so that both columns written
            ''' below exist before the updates. The user update writes only User and the subscriber
            ''' update writes only SubscriberMain, so their order does not change the outcome.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)

                Dim daoCore = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                'add missing columns if needed
                'separate from the actual update command - those get routed to the usertransaction manager.

                Dim colChecker = New DAOCore.DDL.Command.AddColumnsIfMissing(daoCore)

                Dim sch As New User

                Dim dt = Schema.Helpers.Utility.GetDataTableFromSchema(sch, False, False)

                ' AddColumns gets a DataTable built from the User schema definition, not from the
                ' live table. The SubscriberMain definition goes through the same checker next.
                colChecker.AddColumns(dt)

                Dim schSubscriberMain As New SubscriberMain
                Dim dtSubscriberMain = Schema.Helpers.Utility.GetDataTableFromSchema(schSubscriberMain, False, False)
                colChecker.AddColumns(dtSubscriberMain)

                'the other column gets added in the table & view creation routine, which is run before this conversion.

                Dim cmdUserUpdate = GetUserUpdateCommand(daoCore)

                ' Row counts from both updates are discarded and no progress message is written.
                daoCore.ExecutionManager.ExecuteNonQuery(cmdUserUpdate)

                Dim cmdSubscriberUpdate = GetSubscriberUpdateCommand(daoCore)

                daoCore.ExecutionManager.ExecuteNonQuery(cmdSubscriberUpdate)

            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Moves site limits from profiles to users. It copies each profile's sites onto the users
        ''' linked to that profile, then turns on Limit_By_Site for users whose profile has it
        ''' turned on.
        ''' </summary>
        Public Class MoveSiteAssociationsFromProfileToUser

            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Transfer Limit By Site logic from Profile to User"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.12.2"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' The insert has no column list, so the two selected values fill UserSiteAssociation's
            ''' columns in table order: user GUID, then site GUID. DISTINCT collapses duplicates
            ''' when a user holds several profiles that share a site. For example, two profiles that
            ''' both list site S give that user one row for S. The select has no NOT EXISTS check
            ''' against rows already in the target table.
            ''' </summary>
            Private Function GetTransferSitesCommand(daoCore As IDAOManager) As Data.Common.DbCommand

                Dim sch As New UserSiteAssociation
                Dim upaSch As New UserProfileAssociation
                Dim profSch As New ProfileSiteAssociation

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText(String.Format("insert into {0} select distinct {1}, {2} from {3} join {4} on {5} = {6}",
                                                       sch.TableName,
                                                       upaSch.Fn(UserProfileAssociation.Fields.UserGUID, True),
                                                       profSch.Fn(ProfileSiteAssociation.Fields.SiteGUID, True),
                                                       upaSch.TableName,
                                                       profSch.TableName,
                                                       upaSch.Fn(UserProfileAssociation.Fields.ProfileGUID, True),
                                                       profSch.Fn(ProfileSiteAssociation.Fields.ProfileGUID, True)))

                Return cmdBuilder.BuildDbCommand(True)

            End Function

            ''' <summary>
            ''' Same pattern as the system administrator update, applied to Limit_By_Site. A user is
            ''' set to 1 when any linked profile has that column equal to 1; no user is set to 0.
            ''' </summary>
            Private Function GetUpgradeLimitBySiteField(daoCore As IDAOManager) As Data.Common.DbCommand

                Dim sch As New User
                Dim upaSch As New UserProfileAssociation
                Dim profSch As New Profile

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText(String.Format("update {0} set {1} = {2} where {3} in (select {4} from {5} join {6} on {7} = {8} where {1} = {2})",
                    sch.TableName,
                    sch.Fn(User.Fields.Limit_By_Site),
                    1, 'True ain't working correctly.
                    sch.Fn(User.Fields.GUID),
                    upaSch.Fn(UserProfileAssociation.Fields.UserGUID, True),
                    upaSch.TableName,
                    profSch.TableName,
                    upaSch.Fn(UserProfileAssociation.Fields.ProfileGUID, True),
                    profSch.Fn(Profile.Fields.GUID, True)))

                Return cmdBuilder.BuildDbCommand(True)

            End Function

            ''' <summary>
            ''' The order matters: create the association table, add the missing User columns,
            ''' insert the user-site pairs, then set the flag. The insert needs the table, and the
            ''' update needs the Limit_By_Site column.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)

                Dim daoCore = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                'create the UserSiteAssociation table that comes after this conversion.  We can't run the "site in userassoctable check if needed"
                'before we run this conversion or module initialization will error out.  It's going to amount to the same thing.
                Dim tblCreator = New DAOCore.DDL.TableCreation(daoCore)

                Dim sch As New UserSiteAssociation

                Dim dt = Schema.Helpers.Utility.GetDataTableFromSchema(sch, False, False)

                tblCreator.CreateTableIfMissing(dt)

                'add missing columns if needed
                'separate from the actual update command - those get routed to the usertransaction manager.

                Dim colChecker = New DAOCore.DDL.Command.AddColumnsIfMissing(daoCore)

                Dim userSch As New User

                Dim dtUser = Schema.Helpers.Utility.GetDataTableFromSchema(userSch, False, False)

                colChecker.AddColumns(dtUser)

                Dim cmdTransferSites = GetTransferSitesCommand(daoCore)

                ' Sites are copied before the flag is turned on, so every user switched to
                ' limit-by-site already has the site rows taken from their profiles.
                daoCore.ExecutionManager.ExecuteNonQuery(cmdTransferSites)

                Dim cmdUpgradeLimitBySiteField = GetUpgradeLimitBySiteField(daoCore)

                daoCore.ExecutionManager.ExecuteNonQuery(cmdUpgradeLimitBySiteField)

            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Copies the Windows service account setting from profiles onto the users linked to them.
        ''' </summary>
        Public Class MoveWindowsServiceFromProfileToUser

            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Transfer Windows Service setting from Profile to User"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.12.2"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' Same IN-subquery pattern as the other profile flags, for Window_Service_Account.
            ''' Matching users get 1, and everyone else keeps their current value.
            ''' </summary>
            Private Function GetUpdateCommand(daoCore As IDAOManager) As Data.Common.DbCommand

                Dim sch As New User
                Dim upaSch As New UserProfileAssociation
                Dim profSch As New Profile

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText(String.Format("update {0} set {1} = {2} where {3} in (select {4} from {5} join {6} on {7} = {8} where {1} = {2})",
                    sch.TableName,
                    sch.Fn(User.Fields.Window_Service_Account),
                    1, 'True ain't working correctly.
                    sch.Fn(User.Fields.GUID),
                    upaSch.Fn(UserProfileAssociation.Fields.UserGUID, True),
                    upaSch.TableName,
                    profSch.TableName,
                    upaSch.Fn(UserProfileAssociation.Fields.ProfileGUID, True),
                    profSch.Fn(Profile.Fields.GUID, True)))

                Return cmdBuilder.BuildDbCommand(True)

            End Function

            ''' <summary>
            ''' The User columns are added before the update so the Window_Service_Account column
            ''' exists when the statement runs.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)

                Dim daoCore = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                'add missing columns if needed
                'separate from the actual update command - those get routed to the usertransaction manager.

                Dim cColChecker = New DAOCore.DDL.Command.AddColumnsIfMissing(daoCore)

                Dim sch As New User

                Dim dt = Schema.Helpers.Utility.GetDataTableFromSchema(sch, False, False)

                cColChecker.AddColumns(dt)

                Dim cmdUpdate = GetUpdateCommand(daoCore)

                daoCore.ExecutionManager.ExecuteNonQuery(cmdUpdate)

            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Copies the UCE notification setting from profiles to users. Unlike the flag conversions,
        ''' it copies the profile's value itself instead of writing 1.
        ''' </summary>
        Public Class MoveUceNotificationsFromProfileToUser

            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Transfer UCE Notifications setting from Profile to User"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.12.2"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' UPDATE ... FROM with two joins copies Profile.UCE_Notifications, named by literal
            ''' text, onto each linked user, only where that value is greater than 0. Users whose
            ''' profiles all hold 0 or null keep their own value. A user linked to several
            ''' qualifying profiles gets the value from one of them, and the statement does not
            ''' define which one.
            ''' </summary>
            Private Function GetUpdateCommand(daoCore As IDAOManager) As Data.Common.DbCommand

                Dim usrSch As New User
                Dim upaSch As New UserProfileAssociation
                Dim profSch As New Profile

                Dim cmdBuilder = daoCore.CreateCommandBuilder

                cmdBuilder.AddRawSQLText(String.Format("update {0} set {1} = {2}.UCE_Notifications from {0} join {3} on {4} = {5} join {2} on {6} = {7} where {2}.UCE_Notifications > 0",
                                                       usrSch.TableName,
                                                       usrSch.Fn(User.Fields.UCE_Notifications),
                                                       profSch.TableName,
                                                       upaSch.TableName,
                                                       usrSch.Fn(User.Fields.GUID, True),
                                                       upaSch.Fn(UserProfileAssociation.Fields.UserGUID, True),
                                                       upaSch.Fn(UserProfileAssociation.Fields.ProfileGUID, True),
                                                       profSch.Fn(Profile.Fields.GUID, True))
                                        )

                Return cmdBuilder.BuildDbCommand(True)

            End Function

            ''' <summary>
            ''' The update is attempted only when the loaded Profile data still has a
            ''' UCE_Notifications column; otherwise the conversion does nothing.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)

                'Do we need to add the UCE_Notifications field to the User module?  It is gone due to
                'changes in the Profile module and User module data def's by now.  We can't just leave
                'this conversion out because it writes to database fields no longer in the data def's.
                If RunConversion_DoRequiredFieldsExist(params) Then

                    RunConversion_UpdateUserMain(params)

                End If

            End Sub

            ''' <summary>
            ''' Loads all Profile records through a DataLoaderAllRecords of Profile, then inspects
            ''' the resulting table's columns. It returns True only when a column named
            ''' UCE_Notifications is among them.
            ''' </summary>
            Private Function RunConversion_DoRequiredFieldsExist(params As IConvertDataParams) As Boolean

                Dim argsBase = New DAOCore.DAODataCommand.ArgsBaseDataCommand()

                argsBase.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim dt As DataTable
                Using loader = New DAOCore.DAODataCommand.DataLoaderAllRecords(Of Profile)(argsBase)

                    dt = loader.LoadTable

                End Using

                If dt.Columns.Contains("UCE_Notifications") Then

                    Return True

                Else

                    Return False

                End If

            End Function

            ''' <summary>
            ''' Adds any missing User columns first, so the target UCE_Notifications column on User
            ''' exists before the UPDATE ... FROM reads the profile column.
            ''' </summary>
            Private Sub RunConversion_UpdateUserMain(params As IConvertDataParams)

                Dim daoCore = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                'add missing columns if needed
                'separate from the actual update command - those get routed to the usertransaction manager.

                Dim cColChecker = New DAOCore.DDL.Command.AddColumnsIfMissing(daoCore)

                Dim sch As New User

                Dim dt = Schema.Helpers.Utility.GetDataTableFromSchema(sch, False, False)

                cColChecker.AddColumns(dt)

                Dim cmdUpdate = GetUpdateCommand(daoCore)

                ' The Catch block only rethrows. Throw without an operand keeps the original
                ' exception and stack trace, so callers see the same failure as without the Try.
                Try

                    daoCore.ExecutionManager.ExecuteNonQuery(cmdUpdate)

                Catch ex As Exception

                    'put a stop here in case you encounter some unforseen issue because of this conversion.

                    Throw

                End Try

            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Remove all the constraints on UCE_CallDialRateZoneAssoc. We changed the availability of this relationship between Organization and other
        ''' records in Billing among other things... The client no longer cared about this.  It created a headache to force level 1 relationship 
        ''' now they are working on level 2 it was getting in the way.
        ''' </summary>

        Public Class RemoveUCE_CallDialRateZoneAssocConstraints

            Inherits BaseConvertData


            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Remove UCE_CallDialRateZoneAssoc Constraints"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.12.1"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' Both DAO commands in the helper share the one ArgsBaseDataCommand and its SQL Server
            ''' DAO manager.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)

                Dim argsBase = New DAOCore.DAODataCommand.ArgsBaseDataCommand()

                argsBase.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                RunConversion_DeleteConstraints(argsBase)

            End Sub

            ''' <summary>
            ''' Loads every constraint and index found on the UCE_CallDialRateZoneAssoc table into a
            ''' list before deleting anything. Each one is then deleted by name, table and its
            ''' IndexType text. Because the list is complete before the first delete, removing items
            ''' does not disturb the loop; with none found, nothing is deleted.
            ''' </summary>
            Private Sub RunConversion_DeleteConstraints(args As DAOCore.DAODataCommand.ArgsBaseDataCommand)

                Dim sch As New UCE_CallDialRateZoneAssoc

                Dim allConstraints As List(Of Component.ConstraintAndIndexInfo)
                Using ldCEAssoc As New Command.LoadExistingConstraints(args)

                    allConstraints = ldCEAssoc.Load(sch.TableName)

                    Using deleteCommand As New Command.DeleteConstraintOrIndex(args)

                        For Each constraintLoad In allConstraints

                            ' IndexType is passed as its enum name, so DeleteConstraintOrIndex
                            ' receives text such as the member name rather than a number.
                            deleteCommand.Delete(constraintLoad.Name, constraintLoad.TableName, constraintLoad.IndexType.ToString)

                        Next

                    End Using

                End Using

            End Sub


            ''' <summary>
            ''' Set SkipThisConversion to False if you want it to run.  Set back to True and run a conversion 
            ''' to prevent the conversion from running again next time conversions are run.
            ''' </summary>
            ''' <value></value>
            ''' <remarks></remarks>

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Public Class ConvertAccountAssociationsToDirect

            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Convert TCO and Supervising Manager account relationships to direct"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.13.1"
                End Get
            End Property

            ''' <summary>
            ''' Scheduled before discrepancy changes, like the profile-to-user conversions in this
            ''' file.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' Fills TCODirectAccountAssoc with TCO-to-account pairs from two sources. Both inserts
            ''' use DISTINCT plus a NOT EXISTS check on the target, so pairs already present are not
            ''' added again, including pairs added by the first insert. A second run therefore adds
            ''' nothing new.
            ''' </summary>
            Private Sub ConvertTCO(params As IConvertDataParams, hasBillingAccountInOrg As Boolean)

                Dim daoCore = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim sql As String

                If hasBillingAccountInOrg Then

                    ' Pairs each TCO with the BillingAccountGUID of every OrgData row that points
                    ' to it, skipping null accounts. The statement names
                    ' OrgData.BillingAccountGUID, so it is built and run only when the caller
                    ' passes True.
                    sql = "insert into TCODirectAccountAssoc (TCOGUID, AccountGUID) select distinct TCOMain.GUID, OrgData.BillingAccountGUID from TCOMain join OrgData on TCOMain.GUID = OrgData.TCOGuid where OrgData.BillingAccountGUID is not null and not exists (select TCOGUID, AccountGUID from TCODirectAccountAssoc where TCOGUID = TCOMain.GUID and AccountGUID = OrgData.BillingAccountGUID)"

                    Dim cmdBuilder = daoCore.CreateCommandBuilder()
                    cmdBuilder.AddRawSQLText(sql)
                    Using cmd = cmdBuilder.BuildDbCommand(True)
                        daoCore.ExecutionManager.ExecuteNonQuery(cmd)
                    End Using

                End If
                ' Always runs. It pairs each organization's TCOGuid with every billing account
                ' linked to that organization through BillingAccountOrgAssoc. For example, an
                ' organization with TCO T and accounts A1 and A2 adds (T, A1) and (T, A2) unless
                ' they already exist. Organizations without a TCO are skipped.
                sql = "insert into TCODirectAccountAssoc (TCOGUID, AccountGUID) select distinct OrgData.TCOGuid, BillingAccountOrgAssoc.BillingAccountGUID from OrgData join BillingAccountOrgAssoc on OrgData.GUID = BillingAccountOrgAssoc.OrganizationGUID where OrgData.TCOGuid is not null and not exists (select TCOGUID, AccountGUID from TCODirectAccountAssoc where TCOGUID = OrgData.TCOGUID and AccountGUID = BillingAccountOrgAssoc.BillingAccountGUID)"
                Dim cmdBuilder2 = daoCore.CreateCommandBuilder()
                cmdBuilder2.AddRawSQLText(sql)
                Using cmd2 = cmdBuilder2.BuildDbCommand(True)
                    daoCore.ExecutionManager.ExecuteNonQuery(cmd2)
                End Using

            End Sub
        End Class
    End Class

End Namespace
