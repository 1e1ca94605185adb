' Holds a set of data conversions, each a BaseConvertData subclass nested in Conversions, that
' repair or migrate rows in a SQL Server database. Each one reports a display name, a version
' string and a RunBeforeSetting phase, and does its work in RunConversion from an
' IConvertDataParams. Several build SQL through an ICommandBuilder from a DAO manager created from
' params.ConnectionStringSQL, two hand work to Repair classes, and ConvertBilledAssignmentName and
' Interface911AreaCodeFieldConversion run SqlCommand directly on params.DBConnection. Table and
' column names come from schema objects through TableName and Fn rather than literals. Several
' conversions return early when a table or column is absent, or filter on null or missing values,
' so a repeat run finds little or nothing to change.
Option Strict On
Imports System.Data.SqlClient
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Framework.DataMask
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair


Namespace Schema

    Partial Public Class Conversions

#Region "convert classes"

        ''' <summary>
        ''' Rewrites the name of every billed assignment whose Item_Type is the Number item type,
        ''' passing it through the NUMBER mask, with all updates in one transaction.
        ''' </summary>
        Public Class ConvertBilledAssignmentName
            'DEF26693 Add space to the field Billed Assignment name cause problems
            Inherits BaseConvertData
            ''' <summary>
            ''' Shared by RunConversion and both helpers. It is still Nothing when
            ''' GetListOfBilledAssignment runs, because the list is read before BeginTransaction, so
            ''' that select runs outside any transaction.
            ''' </summary>
            Private m_convertTransaction As SqlClient.SqlTransaction
            ''' <summary>
            ''' Schema object used only to resolve the table name and the three column names below.
            ''' They are resolved once per instance, so the SQL in both helpers uses the same names.
            ''' </summary>
            Private schBAS As BilledAssignment = New BilledAssignment

            Private fldBAS_Type As String = schBAS.Fn(BilledAssignment.Fields.Item_Type)
            Private fldBAS_Name As String = schBAS.Fn(BilledAssignment.Fields.Item_Number_or_Name)
            Private fldBAS_GUID As String = schBAS.Fn(BilledAssignment.Fields.GUID)

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "BilledAssignment Name"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property


            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.5.101"
                End Get
            End Property

            ''' <summary>
            ''' Reads the whole candidate list into memory first, then opens a transaction and
            ''' updates row by row. The rows are updated and committed together, or every update is
            ''' rolled back and the error is rethrown.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                'Get assignmentName
                Dim assignmentGUIDs As DataTable = GetListOfBilledAssignment(params.DBConnection)

                'Start transaction
                Try
                    m_convertTransaction = params.DBConnection.BeginTransaction()
                    'update each tickets
                    Try
                        For Each assignmentGUID As DataRow In assignmentGUIDs.Rows
                            ' Each GUID cell goes through GuidHelper.ObjectToGuid. The name uses
                            ' ToString, so a DBNull name arrives as an empty string and not as
                            ' Nothing.
                            UpdateAssignmentName(params.DBConnection, GuidHelper.ObjectToGuid(assignmentGUID(fldBAS_GUID)), assignmentGUID(fldBAS_Name).ToString())
                        Next
                        'commit
                        m_convertTransaction.Commit()
                        ' After the commit a fresh transaction is opened on the same connection
                        ' and stored in the shared field. The Finally block below then disposes
                        ' that new transaction.
                        m_convertTransaction = params.DBConnection.BeginTransaction()
                    Catch ex As Exception
                        'rollback
                        m_convertTransaction.Rollback()
                        ' A bare Throw keeps the original exception and stack trace, so the caller
                        ' sees the real database error after the rollback.
                        Throw
                    End Try
                Finally
                    ' Disposes whichever transaction the field holds when control leaves. On
                    ' success that is the one begun after the commit; on failure it is the one
                    ' just rolled back.
                    Me.m_convertTransaction.Dispose()
                End Try


            End Sub

            ''' <summary>
            ''' Writes one masked name back to the row with the given GUID. It must run while
            ''' m_convertTransaction is open on dbConn, because the command enlists in it.
            ''' </summary>
            Private Sub UpdateAssignmentName(ByVal dbConn As SqlConnection, ByVal assignGUID As Guid, ByVal assignName As String)
                Using sqlUpdateCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand
                Using sqlUpdateAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
                Dim sqlstring As String
                Dim maskdropdown As Framework.DataMask.MaskDropdown = New Framework.DataMask.MaskDropdown

                ' The name is replaced by the result of applying the mask that TranslateMask
                ' returns for "NUMBER". The masked value, not the stored one, is what gets
                ' written.
                assignName = maskdropdown.ApplyMask(assignName, maskdropdown.TranslateMask("NUMBER"))
                ' Only the table and column names are concatenated into the text. Both values go
                ' in as parameters, so a name holding quotes cannot change the statement.
                sqlstring = "UPDATE " & schBAS.TableName
                sqlstring &= " SET " & Me.fldBAS_Name & " = @assignName"
                sqlstring &= " WHERE " & Me.fldBAS_GUID & " = @assignGUID"


                sqlUpdateCommand.Connection = dbConn
                sqlUpdateCommand.CommandText = sqlstring
                ' Falls back to String.Empty when the masked name is Nothing, because SqlClient
                ' treats a parameter whose value is Nothing as not supplied and the update would
                ' fail.
                sqlUpdateCommand.Parameters.AddWithValue("@assignName", If(assignName, String.Empty))
                sqlUpdateCommand.Parameters.AddWithValue("@assignGUID", assignGUID)
                ' SqlClient requires a command on a connection with a pending local transaction to
                ' carry that transaction; without this line ExecuteNonQuery throws.
                sqlUpdateCommand.Transaction = m_convertTransaction
                sqlUpdateCommand.ExecuteNonQuery()
                End Using
                End Using
            End Sub
            ''' <summary>
            ''' Returns GUID and name for every billed assignment of the Number item type, as a
            ''' detached DataTable that RunConversion iterates after the select has finished.
            ''' </summary>
            Private Function GetListOfBilledAssignment(ByVal dbConn As SqlConnection) As DataTable
                Dim sqlSelectAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()
                Dim sqlSelectCommand As SqlClient.SqlCommand
                Dim assignmentTable As DataTable = New DataTable
                Dim sqlstring As String

                sqlstring = "SELECT " & Me.fldBAS_GUID & "," & Me.fldBAS_Name
                sqlstring &= " FROM " & schBAS.TableName
                ' CStr on the enum member yields its underlying integer, so the WHERE compares
                ' Item_Type to the number and not to the member's name.
                sqlstring &= " WHERE " & Me.fldBAS_Type & " = " & CStr(DTO.Table.BilledAssignment.ItemType.Number)

                sqlSelectCommand = New SqlClient.SqlCommand(sqlstring, dbConn)

                Try
                    ' m_convertTransaction is Nothing at this point in the RunConversion flow, so
                    ' the command runs without a transaction.
                    sqlSelectCommand.Transaction = m_convertTransaction
                    sqlSelectAdapter.SelectCommand = sqlSelectCommand
                    sqlSelectAdapter.Fill(assignmentTable)
                Catch ex As Exception
                    ' Wraps any fill failure in a new exception with a fixed message and keeps the
                    ' original as InnerException.
                    Throw New Exception("Failed to get ""BilledAssignment GUIDs"" from BilledAssignment Table ", ex)
                End Try
                Return assignmentTable

            End Function
        End Class

        ''' <summary>
        ''' Copies Request_Notes from the WorkPackageDescriptionField view into the WorkPackage
        ''' table, matching rows on GUID.
        ''' </summary>
        Public Class MovePackageNotesToWorkPackage
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Move Package Notes To WorkPackage table"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.13.7"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(params As IConvertDataParams)
                ' The DAO args come from the base class helper built from params. The command
                ' builder and the executor both come from its DAOManager.
                Dim argsConversion As ConvertData_DAO.Args = CreateToUseDAOFactoryToConvert(params)
                Dim workordersch As New WorkPackage
                Dim packageview As New View.WorkPackageDescriptionField

                Dim sqlversion As ICommandBuilder = argsConversion.DAOManager.CreateCommandBuilder

                ' Expands to "update WorkPackage-table set its Request_Notes = view.Request_Notes
                ' from view where table.GUID = view.GUID", an UPDATE ... FROM join. Rows with no
                ' matching view row keep their notes, and matched rows are overwritten on every
                ' run.
                sqlversion.AddRawSQLText(String.Format("update {0} set {1} = {3}.{2} from {3} where {0}.{4} = {3}.{5} ",
                                                       workordersch.TableName,
                                                       workordersch.Fn(workordersch.Fields.Request_Notes),
                                                       packageview.Fn(packageview.Fields.Request_Notes),
                                                       packageview.ViewName,
                                                       workordersch.Fn(workordersch.Fields.GUID),
                                                       packageview.Fn(packageview.Fields.GUID)))

                Using cmd As System.Data.Common.DbCommand = sqlversion.BuildDbCommand(True)
                    argsConversion.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Copies SubscriberGUID into Portal_Created_By_Subscriber_GUID on WorkOrderMain rows that
        ''' have a subscriber but no Created_By_User_GUID.
        ''' </summary>
        Public Class MoveSubscriberToPortalCreatedByForPortalTickets
            Inherits BaseConvertData
            ''' <summary>
            ''' Portal created Tickets would have had both SubscriberGUID and Created_By_User_GUID populated
            ''' Then Created_By_User_GUID was changed to Portal_Created_By_Subscriber_GUID
            ''' and old data has not converted this field
            ''' </summary>
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Populate Portal_Created_By_Subscriber_GUID for Subscriber Portal tickets"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.13.1"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(params As IConvertDataParams)
                Dim argsConversion As ConvertData_DAO.Args = CreateToUseDAOFactoryToConvert(params)
                Dim workordersch As New WorkOrderMain

                Dim sqlversion As ICommandBuilder = argsConversion.DAOManager.CreateCommandBuilder

                ' The statement is assembled in four pieces: the UPDATE ... SET text ending in
                ' "where", a null test on Created_By_User_GUID joined with " is ", the literal "
                ' and ", and a second null test on SubscriberGUID joined with " is not ".
                sqlversion.AddRawSQLText(String.Format("update {0} set {1} = {2} where ", workordersch.TableName, workordersch.Fn(WorkOrderMain.Fields.Portal_Created_By_Subscriber_GUID), workordersch.Fn(WorkOrderMain.Fields.SubscriberGUID)))
                sqlversion.AddSQLNullExpression(workordersch.Fn(WorkOrderMain.Fields.Created_By_User_GUID), " is ")
                sqlversion.AddRawSQLText(" and ")
                ' Requiring SubscriberGUID to be non-null keeps the update from writing nulls over
                ' the target column. Rows that already have Created_By_User_GUID are left
                ' untouched.
                sqlversion.AddSQLNullExpression(workordersch.Fn(WorkOrderMain.Fields.SubscriberGUID), " is not ")

                Using cmd As System.Data.Common.DbCommand = sqlversion.BuildDbCommand(True)
                    Dim temp As Integer = argsConversion.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Hands the whole job to the Billing repair of the same name and passes the caller's
        ''' progress object through.
        ''' </summary>
        Public Class ClearAdjustedCostForNonAdjustableEquipmentServices
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Clear Adjusted Cost for Non-Adjustable Equipment and Services"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.1"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                ' The DAO manager is built from the connection string, so the repair works on its
                ' own connection and not on params.DBConnection.
                Dim daoman As Root.DAOCore.IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim repair As New Global.Unique.CAIRS.Common.Helpers.DAOCore.Repair.Billing.ClearAdjustedCostForNonAdjustableEquipmentServices(daoman)
                repair.RunRepair(params.Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Fills each conference-call participant assignment's own name and phone columns from the
        ''' linked participant master row, so the assignment carries the values itself.
        ''' </summary>
        Public Class ConvertConferenceCallParticipantTableToNonReferential
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Convert Conference Call Participant List to not have foreign key relationship to Available List"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.37"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim schParticipants As New ConferenceCallParticipantAssignment
                Dim schAvail As New ConferenceParticipantMaster
                Dim args As New DAODataCommand.ArgsBaseDataCommand
                args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                ' The DAO args are built here and the real work sits in a public method, so the
                ' same fill can be run with any prepared args and schema objects.
                RunConversion_FillParticipantList(args, schParticipants, schAvail)
            End Sub

            ''' <summary>
            ''' Runs one UPDATE ... FROM that joins the assignment table to the master table through
            ''' ParticipantGUID. It does nothing when the assignment table has no Participant_Name
            ''' column yet.
            ''' </summary>
            Public Sub RunConversion_FillParticipantList(ByVal args As DAODataCommand.ArgsBaseDataCommand, schParticipants As ConferenceCallParticipantAssignment, schAvail As ConferenceParticipantMaster)
                Using datSchema As New Root.DAOCore.DDL.Command.LoadTableSchema(args)
                    Dim table As DataTable = datSchema.Load(schParticipants.TableName)
                    ' The schema is loaded from the live table, so on a database where the name
                    ' column has not been created the method leaves without touching data.
                    If Not table.Columns.Contains(schParticipants.Fn(ConferenceCallParticipantAssignment.Fields.Participant_Name)) Then
                        Exit Sub
                    End If
                End Using

                Dim cmdbuilder As ICommandBuilder = args.DAOManager.CreateCommandBuilder
                cmdbuilder.AddUpdateClause()
                cmdbuilder.AddRawSQLText(schParticipants.TableName)
                cmdbuilder.AddSetClause()
                ' Both sides of each SET assignment are formed with Fn's second argument True.
                ' Name then phone are copied in one statement.
                cmdbuilder.AddRawSQLText(schParticipants.Fn(ConferenceCallParticipantAssignment.Fields.Participant_Name, True) & "=" & schAvail.Fn(ConferenceParticipantMaster.Fields.Name, True))
                cmdbuilder.AddCommaToSQLText()
                cmdbuilder.AddRawSQLText(schParticipants.Fn(ConferenceCallParticipantAssignment.Fields.Participant_Phone_Number, True) & "=" & schAvail.Fn(ConferenceParticipantMaster.Fields.Phone_Number, True))
                cmdbuilder.AddFromClause()
                ' The FROM lists the master table and the assignment table separated by a comma,
                ' and the WHERE below supplies the join condition between them.
                cmdbuilder.AddRawSQLText(schAvail.TableName)
                cmdbuilder.AddCommaToSQLText()
                cmdbuilder.AddRawSQLText(schParticipants.TableName)
                cmdbuilder.AddWhereClause()
                cmdbuilder.AddRawSQLText(schAvail.Fn(ConferenceParticipantMaster.Fields.GUID, True) & "=" & schParticipants.Fn(ConferenceCallParticipantAssignment.Fields.ParticipantGUID, True))
                cmdbuilder.AddAndClause()
                ' Only rows whose Participant_Phone_Number is null are filled. On a second run,
                ' rows already copied no longer match and keep their values.
                cmdbuilder.AddSQLNullExpression(schParticipants.Fn(ConferenceCallParticipantAssignment.Fields.Participant_Phone_Number), " IS ")
                Using insertcmd As System.Data.Common.DbCommand = cmdbuilder.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(insertcmd)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Sets OrgData.Inactive to False wherever it is null, so the column holds only definite
        ''' values. It skips the work when the table or the column is absent.
        ''' </summary>
        Public Class ConvertInactiveFieldInOrgDataToRequired
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Convert Inactive Field in OrgData to Required, set Nulls to 0/False"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.36"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    ' Runs in the BeforeDiscrepancyChanges phase, where most classes here use
                    ' AfterTableAndViewCreation.
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim schOrg As New OrgData
                Dim args As New DAODataCommand.ArgsBaseDataCommand
                args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                RunConversion_MakeInactionRequired(args, schOrg)
            End Sub

            ''' <summary>
            ''' The existence check comes before the schema load, so LoadTableSchema is only asked
            ''' about a table that exists.
            ''' </summary>
            Public Sub RunConversion_MakeInactionRequired(ByVal args As DAODataCommand.ArgsBaseDataCommand, schOrg As OrgData)

                Using datTableExists As New DDL.Command.TableExists(args)

                    If Not datTableExists.Exists(schOrg.TableName) Then
                        Exit Sub
                    End If
                End Using

                Using datSchema As New Root.DAOCore.DDL.Command.LoadTableSchema(args)
                    Dim table As DataTable = datSchema.Load(schOrg.TableName)
                    If Not table.Columns.Contains(schOrg.Fn(OrgData.Fields.Inactive)) Then
                        Exit Sub
                    End If
                End Using

                Dim cmdbuilder As ICommandBuilder = args.DAOManager.CreateCommandBuilder
                cmdbuilder.AddUpdateClause()
                cmdbuilder.AddRawSQLText(schOrg.TableName)
                cmdbuilder.AddSetClause()
                ' The new value goes in as a Boolean parameter of False rather than as literal SQL
                ' text.
                cmdbuilder.AddSQLExpression(schOrg.Fn(OrgData.Fields.Inactive), "=", False, DbType.Boolean)
                cmdbuilder.AddWhereClause()
                ' The WHERE passes DBNull.Value with the " IS " operator, so only null rows match
                ' and existing True or False values are kept.
                cmdbuilder.AddSQLExpression(schOrg.Fn(OrgData.Fields.Inactive), " IS ", DBNull.Value, DbType.Boolean)
                Using insertcmd As System.Data.Common.DbCommand = cmdbuilder.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(insertcmd)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Hands the whole job to the Security repair SyncUserLookupReference, built on a DAO
        ''' manager from the connection string, and passes the progress object through.
        ''' </summary>
        Public Class SyncUserLookupTable
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Sync User Lookup Table"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.56"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoman As Root.DAOCore.IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim repair As New Global.Unique.CAIRS.Common.Helpers.DAOCore.Repair.Security.SyncUserLookupReference(daoman)
                repair.RunRepair(params.Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Writes False into SwitchSyncProject.SingleRecordSync on the rows that the "!=" True
        ''' filter selects. Rows already True are excluded by that filter and keep their value.
        ''' </summary>
        Public Class UpdateSyncsWithSingleSetSyncOption
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Update sync projects with value for Single Sync Project"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.30"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoman As Root.DAOCore.IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim sch As New SwitchSyncProject
                Dim cmdbuilder As ICommandBuilder = daoman.CreateCommandBuilder

                cmdbuilder.AddUpdateClause()
                cmdbuilder.AddRawSQLText(sch.TableName)
                ' Unlike the other builders here, the SET keyword and its expression come from one
                ' AddSQLSetExpression call.
                cmdbuilder.AddSQLSetExpression(sch.Fn(sch.Fields.SingleRecordSync), "=", False, DbType.Boolean)
                cmdbuilder.AddWhereClause()
                ' The filter is built by AddSQLValueOrNullExpression from the field, "!=" and a
                ' Boolean True parameter.
                cmdbuilder.AddSQLValueOrNullExpression(sch.Fn(sch.Fields.SingleRecordSync), "!=", True, DbType.Boolean)

                Using t As System.Data.Common.DbCommand = cmdbuilder.BuildDbCommand(True)
                    daoman.ExecutionManager.ExecuteNonQuery(t)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class FixFieldLengthsForTollTicketParticipantMasterList
            Inherits BaseConvertData

            ''' <summary>
            ''' Widens the string columns of the participant master table first, then merges rows
            ''' that duplicate each other by name and phone. Both steps share one set of DAO args.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim sch As New ConferenceParticipantMaster
                Dim args As New DAODataCommand.ArgsBaseDataCommand
                args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                RunConversion_FixFieldLengths(args, sch)
                RunConversion_RemoveDuplicateParticipants(args, sch)
            End Sub

            Public Sub RunConversion_FixFieldLengths(ByVal args As DAODataCommand.ArgsBaseDataCommand, sch As ConferenceParticipantMaster)
                ' The target column definitions come from the schema object, not from the
                ' database, so each column is altered to the length the schema declares.
                Dim table As DataTable = Utility.GetDataTableFromSchema(sch)
                Using datTableExists As New DDL.Command.TableExists(args)

                    If Not datTableExists.Exists(sch.TableName) Then
                        Exit Sub
                    End If
                End Using

                Using datAlterCols As New DDL.Command.AlterColumn(args)
                    For Each col As DataColumn In table.Columns
                        ' Only string columns with a declared length from 1 to 3999 are altered. A
                        ' MaxLength of -1 (no limit) or 4000 and above is skipped, and non-string
                        ' columns are never touched.
                        If col.DataType Is GetType(String) AndAlso col.MaxLength > 0 AndAlso col.MaxLength < 4000 Then
                            datAlterCols.Alter(sch.TableName, col)
                        End If
                    Next
                End Using

            End Sub

            ''' <summary>
            ''' Makes one pass over all master rows and keeps the first row read for each key. Each
            ''' later row with the same key is folded into that first one by RemoveSingle.
            ''' </summary>
            Public Sub RunConversion_RemoveDuplicateParticipants(ByVal args As DAODataCommand.ArgsBaseDataCommand, sch As ConferenceParticipantMaster)
                ' Maps a normalised name-plus-phone key to the GUID of the first row seen with it.
                ' That row is the one kept.
                Dim keyToKeeper As New Generic.Dictionary(Of String, Guid)
                ' Maps each duplicate row's GUID to the GUID of the row that replaces it.
                ' Duplicate GUIDs are unique, so Add never meets an existing key.
                Dim guidsWithNoDuplicates As New Generic.Dictionary(Of Guid, Guid)

                Dim cmdSelect As ICommandBuilder = args.DAOManager.CreateCommandBuilder
                cmdSelect.AddSelectAllFromTable(sch.TableName)
                Using selectCmd As System.Data.Common.DbCommand = cmdSelect.BuildDbCommand(True)
                    Using dataReader As System.Data.Common.DbDataReader = args.DAOManager.ExecutionManager.ExecuteReader(selectCmd)
                        ' An empty table leaves at once, so no ordinals are looked up and nothing
                        ' is removed.
                        If Not dataReader.HasRows Then
                            Exit Sub
                        End If
                        Dim nameColOrdinal As Integer = dataReader.GetOrdinal(sch.Fn(sch.Fields.Name))
                        Dim phoneNumColumnOrdinal As Integer = dataReader.GetOrdinal(sch.Fn(sch.Fields.Phone_Number))
                        Dim idcolOrdinal As Integer = dataReader.GetOrdinal(sch.Fn(sch.Fields.GUID))

                        While dataReader.Read
                            ' The key trims and upper-cases the name and phone joined together.
                            ' For example, "Ann " with "555 1234" and "ann" with "555 1234 " both
                            ' give "ANN555 1234", so the second row read becomes a duplicate of
                            ' the first.
                            Dim key As String = UCase(dataReader.GetString(nameColOrdinal).Trim & dataReader.GetString(phoneNumColumnOrdinal).Trim)
                            Dim indexvalue As Guid = dataReader.GetGuid(idcolOrdinal)
                            ' Which row survives depends only on the order the SELECT returns them
                            ' in, because the first key seen wins.
                            If keyToKeeper.ContainsKey(key) Then
                                Dim original As Guid = CType(keyToKeeper.Item(key), Guid)
                                guidsWithNoDuplicates.Add(indexvalue, original)
                            Else
                                keyToKeeper.Add(key, indexvalue)
                            End If
                        End While
                    End Using
                End Using

                ' Removal starts only after the reader is disposed, so the updates and deletes do
                ' not run while it is still open on the connection. Value is the kept GUID and Key
                ' is the duplicate.
                For Each removethisOne In guidsWithNoDuplicates
                    RunConversion_RemoveDuplicateParticipants_RemoveSingle(args, sch, removethisOne.Value, removethisOne.Key)
                Next
            End Sub
            ''' <summary>
            ''' Moves every assignment that points at the duplicate over to the kept row, then
            ''' deletes the duplicate. Doing it in this order leaves no assignment pointing at a
            ''' deleted row.
            ''' </summary>
            Public Sub RunConversion_RemoveDuplicateParticipants_RemoveSingle(ByVal args As DAODataCommand.ArgsBaseDataCommand, schMaster As ConferenceParticipantMaster, originalGuid As Guid, duplicateGuid As Guid)

                'fix reference table in assignments
                Dim schAssignments As New ConferenceCallParticipantAssignment
                Dim cmdUpdate As ICommandBuilder = args.DAOManager.CreateCommandBuilder
                cmdUpdate.AddUpdateClause()
                cmdUpdate.AddRawSQLText(schAssignments.TableName)
                cmdUpdate.AddSetClause()
                ' The SET and the WHERE both target ParticipantGUID, swapping the duplicate GUID
                ' for the kept one. Both values go in as Guid parameters.
                cmdUpdate.AddSQLExpression(schAssignments.Fn(schAssignments.Fields.ParticipantGUID), "=", originalGuid, DbType.Guid)
                cmdUpdate.AddWhereClause()
                cmdUpdate.AddSQLExpression(schAssignments.Fn(schAssignments.Fields.ParticipantGUID), "=", duplicateGuid, DbType.Guid)
                Using cmd As System.Data.Common.DbCommand = cmdUpdate.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

                'delete the physical dup record
                Dim cmddelete As ICommandBuilder = args.DAOManager.CreateCommandBuilder
                cmddelete.AddRawSQLText("DELETE FROM ")
                cmddelete.AddRawSQLText(schMaster.TableName)
                cmddelete.AddWhereClause()
                ' Exactly the duplicate's row is deleted by its GUID. The kept row is never a key
                ' in the dictionary, so it is never deleted here.
                cmddelete.AddSQLExpression(schMaster.Fn(schMaster.Fields.GUID), "=", duplicateGuid, DbType.Guid)
                Using cmd As System.Data.Common.DbCommand = cmddelete.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using


            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Adds column-mapping rows for the "NPA" and "MAIN NPA" index values to each Interface911
        ''' record whose Format_911 is '1' and that lacks a mapping for that index.
        ''' </summary>
        Public Class Interface911AreaCodeFieldConversion
            Inherits BaseConvertData
            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Interface911AreaCodeFieldConversion"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.13.78"
                End Get
            End Property

            ''' <summary>
            ''' Runs the same insert template twice on params.DBConnection, once per index value,
            ''' reusing one SqlCommand and swapping only its text.
            ''' </summary>
            Public Overrides Sub RunConversion(params As IConvertDataParams)
                Dim queryResult1, queryResult2, queryResult As Integer
                Dim insertCommand As New SqlCommand
                Dim sqlInsertAdapter As New SqlDataAdapter
                Dim numberPlanTypeAreaCode As String = "NPA"
                Dim numberPlanTypeMainNPA As String = "MAIN NPA"
                Dim sqlBaseQueryAreaCode As String = BuildBaseQuery(numberPlanTypeAreaCode)
                Dim sqlBaseQueryMainNPA As String = BuildBaseQuery(numberPlanTypeMainNPA)

                ' The command gets no transaction, so each insert commits on its own. If the
                ' second fails, the first stays applied.
                insertCommand.Connection = params.DBConnection

                Try
                    insertCommand.CommandText = sqlBaseQueryAreaCode
                    queryResult1 = insertCommand.ExecuteNonQuery

                    insertCommand.CommandText = sqlBaseQueryMainNPA
                    queryResult2 = insertCommand.ExecuteNonQuery

                    ' Adds the two row counts from ExecuteNonQuery; the total is not passed on to
                    ' the caller.
                    queryResult = queryResult1 + queryResult2

                Catch objException As Exception
                    Throw
                End Try
            End Sub


            ''' <summary>
            ''' Returns INSERT ... SELECT text for one index value. The value is concatenated inside
            ''' quotes, so it must not contain a single quote.
            ''' </summary>
            Private Function BuildBaseQuery(fieldToChange As String) As String

                Dim schInterface As New Interface911
                Dim schInterfaceCM As New Interface911_ColumnMapping

                Dim strSQL As String
                ' Each matching record gets a row built from newid(), its GUID, the index value,
                ' 'NumberPlanMain', 'Area_Code' and an empty string, taken in the mapping table's
                ' column order. The NOT IN subquery excludes records that already have a row for
                ' this index, so a rerun inserts nothing for them.
                strSQL = "INSERT INTO " & schInterfaceCM.TableName & " " & _
                                   "SELECT newid(),GUID,'" & fieldToChange & "','NumberPlanMain','Area_Code', '' " &
                                   "FROM " & schInterface.TableName & " " & _
                                   "WHERE GUID " & _
                                   "NOT IN (SELECT " & schInterfaceCM.Fn(Interface911_ColumnMapping.Fields.Interface911GUID) & " FROM " & schInterfaceCM.TableName & " " & _
                                           "WHERE " & schInterfaceCM.Fn(Interface911_ColumnMapping.Fields.Interface911GUID) & " " & _
                                           "IN (SELECT GUID FROM " & schInterface.TableName & " Where " & schInterface.Fn(Interface911.Fields.Format_911) & " ='1') " & _
                                           "AND " & schInterfaceCM.Fn(Interface911_ColumnMapping.Fields.Index_911) & " ='" & fieldToChange & "') " & _
                                   "AND " & schInterface.Fn(Interface911.Fields.Format_911) & " ='1'"

                Return strSQL

            End Function
        End Class

        Partial Public Class Convert4_0_10_911NenaStatus
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    ' Like ConvertInactiveFieldInOrgDataToRequired, this class runs in the
                    ' BeforeDiscrepancyChanges phase.
                    Return "Fix the 911 InitializeOrChange"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.10.20"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property
        End Class

#End Region

    End Class

End Namespace
