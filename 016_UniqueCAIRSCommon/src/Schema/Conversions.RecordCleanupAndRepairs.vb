' Defines several data conversions, each a BaseConvertData subclass that gives a display name and
' a version string, picks a run stage through RunBeforeSetting, and does its work in
' RunConversion. Most of them build one or two SQL statements on a command builder from a SQL
' Server DAO manager opened on params.ConnectionStringSQL and run them with ExecuteNonQuery.
' Several then report the affected row count through params.Progress. The work covers: deleting
' duplicate customer code account rows, setting NULL subscriber flags to False, deleting fixed
' metadata and settings rows, syncing organization paths, setting the land radio item type, and
' relinking Cisco directory entries to number plan listings.
Imports Unique.Remedy.DTO.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.DTO.Table.SystemMetadata
Imports Unique.Meta.Def
Imports Unique.CAIRS.Common.Schema.Conversions

Namespace Schema
Partial Public Class Conversions

    ''' <overloads>
    ''' <summary>
    ''' 42086: <para></para>
    '''  - Removes duplicate entries from customer code account associations -> to be called before enforcing unique indexes on CustomerCodeAccountAssoc table.
    ''' </summary>
    ''' </overloads>
    Public Class RemoveDuplicatesCustomerCodeAccountAssoc
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Conversion to remove duplicates before enforcing table constraints on CustomerCodeAccountAssoc"
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.19100"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterDiscrepancyChanges
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            ' The table name comes from a fresh schema object, so the existence check below tests
            ' the same name that the delete statement uses.
            Dim CCAATableName As String = (New QuerySchema).CCAA.TableName

            ' When the table does not exist the conversion ends quietly, with no statement run and
            ' no progress message.
            If Meta.DBTool.SimpleStatic.TableExists(CCAATableName) = False Then Exit Sub
            Dim CCAADAO As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim sharedBuilder As ICommandBuilder = CCAADAO.CreateCommandBuilder
            ' The whole delete is one raw statement from GetQueryString, built without parameters.
            ' It is run once and its affected row count is not kept.
            sharedBuilder.AddRawSQLText(GetQueryString)

            Using CCAACommand As System.Data.Common.DbCommand = sharedBuilder.BuildDbCommand(True)
                CCAADAO.ExecutionManager.ExecuteNonQuery(CCAACommand)
            End Using

        End Sub

        Private Function GetQueryString() As String


            Dim querySchema As New QuerySchema
            Dim sqlString As New System.Text.StringBuilder(1024)

            ' ROW_NUMBER numbers the rows within each group that shares CustomerCodeGUID,
            ' Customer_Account_Status, BillingAccountGUID, Billing_Start_Date and
            ' Billing_End_Date, with NULLs grouped together. Every row numbered above 1 is deleted
            ' by its GUID. For example, three identical rows get positions 1, 2 and 3, so two are
            ' deleted and one remains. The ORDER BY uses the same five columns, which are equal
            ' within a group, so these columns do not decide which duplicate is kept.
            sqlString.Append(String.Format(" DELETE FROM {0} WHERE GUID IN (
                    SELECT {1} 
                        FROM ( SELECT ROW_NUMBER() 
                        OVER (PARTITION BY {2} , {3}, 
                                {4}, {5} , 
                                {6}
                        ORDER BY {7}, {8}, 
                                {9}, {10} , 
                                {11}) AS GroupPosition, {12}.*
                        FROM {13}) as INNERQUERY
                        WHERE INNERQUERY.GroupPosition > 1)",
                        querySchema.CCAA.TableName,
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.GUID, False),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.Customer_Account_Status, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.Customer_Account_Status, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
                        querySchema.CCAA.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
                        querySchema.CCAA.TableName,
                        querySchema.CCAA.TableName
                        ))


            Return sqlString.ToString

        End Function

        ''' <summary>
        ''' Holds the schema object whose table and column names fill the query template.
        ''' </summary>
        Private Class QuerySchema
            Public CCAA As New CustomerCodeAccountAssoc
        End Class

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property

    End Class

    Public Class RepairSubscriberNullInRecords
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Repair NULL values for Authorized and Disabled fields in SubscriberMain."
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.19200"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            'Set all NULL records in Subscriber main to false for Authorized field.
            Dim dao As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            ' The same builder runs two separate updates, one per flag column, against the
            ' SubscriberMain table.
            Dim sm As New SubscriberMain
            Dim cb As ICommandBuilder = dao.CreateCommandBuilder
            Dim affectedRows As Integer

            With cb
                .AddUpdateClause()
                .AddRawSQLText(sm.TableName)
                .AddSetClause()
                ' The SET value is the Boolean False passed as a typed value, so every NULL
                ' becomes False rather than True.
                .AddSQLExpression(sm.Fn(SubscriberMain.Fields.Authorized, False), "=", False, DbType.Boolean)
                .AddWhereClause()
                ' Only NULL rows are touched, so rows already True or False keep their values, and
                ' a second run corrects 0 records.
                .AddSQLNullExpression("Authorized", " IS ")
            End With

            Using cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                affectedRows = dao.ExecutionManager.ExecuteNonQuery(cmd)
            End Using

            ' Reset clears the first UPDATE. Without it, the Disabled statement would be appended
            ' to the Authorized one and both would run again.
            cb.Reset()

            'Set all NULL records in Subscriber main to false for Disabled field.
            With cb
                .AddUpdateClause()
                .AddRawSQLText(sm.TableName)
                .AddSetClause()
                .AddSQLExpression(sm.Fn(SubscriberMain.Fields.Disabled, False), "=", False, DbType.Boolean)
                .AddWhereClause()
                .AddSQLNullExpression("Disabled", " IS ")
            End With

            Using cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                ' The two counts are added, so a row with both flags NULL counts twice. For
                ' example, 3 rows with NULL Authorized and 2 with NULL Disabled, one row shared,
                ' reports "5 records corrected" for 4 distinct rows.
                affectedRows += dao.ExecutionManager.ExecuteNonQuery(cmd)
            End Using

            params.Progress.UpdateStandardMessage(String.Format("{0} records corrected.", affectedRows))
        End Sub


        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property AlwaysRun() As Boolean
            Get
                Return True
            End Get
        End Property
    End Class


    Public Class RemoveInvalidRecords
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Removes all other invalid records from tables specified."
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.19104"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property AlwaysRun() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim dao As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim sm As New SystemMetadataMain
            Dim cb As ICommandBuilder = dao.CreateCommandBuilder
            Dim affectedRows As Integer

            With cb
                ' Builds DELETE FROM the metadata table WHERE category equals AdHocDisplayReports
                ' AND (key is SPBillingDetail OR SPCallCharges).
                .AddRawSQLText("DELETE")
                .AddFromClause()
                .AddRawSQLText(sm.TableName)
                .AddWhereClause()
                .AddSQLExpression(sm.Fn(SystemMetadataMain.Fields.MetadataCategory, False), "=", SystemMetadataCategory.AdHocDisplayReports, DbType.Byte)
                .AddAndClause()
                ' These raw parentheses are needed because AND binds tighter than OR. Without
                ' them, an SPCallCharges row of any category would also be deleted.
                .AddRawSQLText(" (")
                .AddSQLExpression(sm.Fn(SystemMetadataMain.Fields.MetadataKey, False), "=", "SPBillingDetail", DbType.String)
                .AddOrClause()
                .AddSQLExpression(sm.Fn(SystemMetadataMain.Fields.MetadataKey, False), "=", "SPCallCharges", DbType.String)
                .AddRawSQLText(")")
            End With

            Using cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                affectedRows = dao.ExecutionManager.ExecuteNonQuery(cmd)
            End Using

            ' Once the two rows are gone, later runs report "0 records removed."
            params.Progress.UpdateStandardMessage(String.Format("{0} records removed.", affectedRows))
        End Sub

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class RemoveOldSystemSettings
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Removes unused System Settings"
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.18301"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property AlwaysRun() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim dao As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim ss As New SystemSettings
            Dim cb As ICommandBuilder = dao.CreateCommandBuilder
            Dim affectedRows As Integer

            With cb
                .AddRawSQLText("DELETE")
                .AddFromClause()
                .AddRawSQLText(ss.TableName)
                .AddWhereClause()
                ' The four names are joined only by OR with no other condition, so every settings
                ' row carrying any of these names is deleted, however many there are.
                .AddSQLExpression(ss.Fn(SystemSettings.Fields.Setting_Name, False), "=", "Global Report Enable Integration Settings", DbType.String)
                .AddOrClause()
                .AddSQLExpression(ss.Fn(SystemSettings.Fields.Setting_Name, False), "=", "Dynamic_Billing_Call_Charge_Report", DbType.String)
                .AddOrClause()
                .AddSQLExpression(ss.Fn(SystemSettings.Fields.Setting_Name, False), "=", "Dynamic_Billing_CDR_Report", DbType.String)
                .AddOrClause()
                .AddSQLExpression(ss.Fn(SystemSettings.Fields.Setting_Name, False), "=", "Allow SQL Command Window", DbType.String)
            End With

            Using cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                affectedRows = dao.ExecutionManager.ExecuteNonQuery(cmd)
                ' The message is sent inside the Using block, right after the delete, and shows
                ' its affected row count.
                params.Progress.UpdateStandardMessage(String.Format("{0} records removed.", affectedRows))
            End Using

        End Sub

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <overloads>
    ''' <summary>
    ''' Add a conversion to sync OtherOrganizations across the System
    ''' </summary>
    ''' </overloads>
    Public Class SyncOrganizationPath
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Sync organization path with view."
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.17301"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            ' All the work is handed to the organization framework method, which receives only a
            ' False flag and the connection string; nothing is reported from here.
            Framework.Organizations.StandardActions.SyncOrganizationPathWithView(False, params.ConnectionStringSQL)
        End Sub

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <overloads>
    ''' <summary>
    '''   CR 27747: Fix Land Radio Item Type value
    ''' </summary>
    ''' </overloads>
    Public Class FixLandRadioItemType
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Fix Land Radio Item Type in BilledAssignment table from 1 (circuit) to corret value of 14."
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.17403"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim dao As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim ba As New BilledAssignment
            Dim bar As New BilledAssignmentLandRadioAssoc
            Dim cb As ICommandBuilder = dao.CreateCommandBuilder
            Dim affectedRows As Integer

            With cb
                ' Builds UPDATE BilledAssignment SET Item_Type = Land_Radio FROM BilledAssignment
                ' JOIN the land radio association on the assignment GUID. Only assignments that
                ' have an association row are changed.
                .AddUpdateClause()
                .AddRawSQLText(ba.TableName)
                .AddSQLSetExpression(ba.Fn(BilledAssignment.Fields.Item_Type, False), "=", DTO.Table.BilledAssignment.ItemType.Land_Radio, DbType.Byte)
                .AddFromClause()
                .AddRawSQLText(ba.TableName)
                .AddRawSQLText(String.Format(" JOIN {0} ON {1} = {2}", bar.TableName, ba.Fn(BilledAssignment.Fields.GUID, True), bar.Fn(BilledAssignmentLandRadioAssoc.Fields.BilledAssignmentGUID, True)))
                .AddWhereClause()
                ' Any Item_Type other than Land_Radio is changed, not only one particular old
                ' value. Rows that already hold Land_Radio are left out, so a rerun reports 0.
                .AddSQLExpression(ba.Fn(BilledAssignment.Fields.Item_Type, False), "!=", DTO.Table.BilledAssignment.ItemType.Land_Radio, DbType.Byte)
            End With

            Using cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                affectedRows = dao.ExecutionManager.ExecuteNonQuery(cmd)
                params.Progress.UpdateStandardMessage(String.Format("{0} records corrected.", affectedRows))
            End Using
        End Sub

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <overloads>
    ''' <summary>
    ''' Update VOIP Switches with correct Number Plan LIsting Guid values.
    ''' </summary>
    ''' </overloads>
    Public Class UpdateVoIpSetsWithCorrectNPLGuids
        Inherits BaseConvertData


        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Update VOIP Switches with correct Number Plan LIsting Guid values."
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.16308"
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

            Dim CiscoDirectoryDAO As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim sharedBuilder As ICommandBuilder = CiscoDirectoryDAO.CreateCommandBuilder

            ' The whole update is one raw statement from GetQueryString. Its affected row count is
            ' not reported.
            sharedBuilder.AddRawSQLText(GetQueryString)

            Using cmd As System.Data.Common.DbCommand = sharedBuilder.BuildDbCommand(True)
                CiscoDirectoryDAO.ExecutionManager.ExecuteNonQuery(cmd)
            End Using

        End Sub
        Private Function GetQueryString() As String

            Dim qs As New QuerySchema
            Dim sqlString As New System.Text.StringBuilder(1024)

            ' The subquery matches each Cisco directory entry to number plan listings by
            ' Directory_Number, then walks from listing to plan, from plan to switch association
            ' and on to switch. The WHERE on Switch_Type drops rows that found no switch, so these
            ' outer joins act like inner joins. The outer UPDATE then stores the matched listing
            ' GUID on the directory row with the same GUID. Entries without a match keep their
            ' current value. When a directory matches several listings, which GUID is stored is
            ' not fixed by the statement.
            sqlString.Append(String.Format("update {0}
                        set {1} = sub.nplguid 
                        from(
	                        select {2}, {3} as nplGuid from {4}
                                Left outer join {5} on {6} = {7}
                                Left outer join {8} on {9} = {10}
                                Left outer join {11} on {12} = {13}
                                Left outer join {14} on {15} = {16} 
                            where {17} = {18}
	                        ) as sub
                        where {19} = sub.{20} ",
                                qs.cd.TableName,
                                qs.cd.Fn(CiscoDirectory.Fields.NumberPlanListingGuid, False),
                                qs.cd.Fn(CiscoDirectory.Fields.GUID, True),
                                qs.npl.Fn(NumberPlanListing.Fields.GUID, True),
                                qs.cd.TableName,
                                qs.npl.TableName,
                                qs.cd.Fn(CiscoDirectory.Fields.Directory_Number, True),
                                qs.npl.Fn(NumberPlanListing.Fields.Directory_Number, True),
                                qs.npm.TableName,
                                qs.npl.Fn(NumberPlanListing.Fields.NumberPlanGUID, True),
                                qs.npm.Fn(NumberPlanMain.Fields.GUID, True),
                                qs.nps.TableName,
                                qs.npm.Fn(NumberPlanMain.Fields.GUID, True),
                                qs.nps.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True),
                                qs.s.TableName,
                                qs.nps.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID, True),
                                qs.s.Fn(Switch.Fields.GUID, True),
                                qs.s.Fn(Switch.Fields.Switch_Type, True),
                                CInt(DTO.Table.Switch.SwitchType.Unified_Communications_Manager),
                                qs.cd.Fn(CiscoDirectory.Fields.GUID, True),
                                qs.cd.Fn(CiscoDirectory.Fields.GUID, False)
                            ))

            Return sqlString.ToString

        End Function
        ''' <summary>
        ''' Each field supplies the table and column names for one table in the join chain.
        ''' </summary>
        Private Class QuerySchema
            Public cd As New CiscoDirectory
            Public npl As New NumberPlanListing
            Public npm As New NumberPlanMain
            Public nps As New NumberPlanSwitchAssociation
            Public s As New Switch
        End Class


    End Class

    ''' <overloads>
    ''' <summary>
    '''   CR 33941: Repair index on UserActivityLog after release of feature 33813 
    ''' </summary>
    ''' </overloads>
    Partial Public Class UserActivityLogIndexRepair
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Repair clustered index for UserActivityLog so that switch history data will load up in a reasonable amount of time."
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.14.94"
            End Get
        End Property

        ''' <summary>
        ''' Declares the same AfterDiscrepancyChanges stage as the duplicate removal conversion; the
        ''' other conversions here use AfterTableAndViewCreation.
        ''' </summary>
        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterDiscrepancyChanges
            End Get
        End Property

    End Class

End Class
End Namespace
