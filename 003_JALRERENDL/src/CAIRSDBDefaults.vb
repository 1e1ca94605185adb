' Creates, upgrades and seeds an application database reached through the connection string given
' to the constructor. It reads the single row of the version table, runs the pending schema
' conversions, and writes the new version back only after the final conversion pass. It can
' bulk-copy every schema table from another database on the same server and keep a per-table log
' of row counts. It seeds an admin user and profile, switch connection keys and yearly billing
' cycle plans, looking each record up before inserting so that reruns add no duplicates. The copy
' log and the cached version are the only state kept between calls.
Option Strict On
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema.Utility

Public Class CAIRSDBDefaults
    ''' <summary>
    ''' These member names become the copy log's column names through ToString, so renaming a member
    ''' also renames the column that readers of CopyDataResults see.
    ''' </summary>
    Protected Enum LogColumns
        Table_Name
        Old_row_count
        New_row_count
        Equal
    End Enum

    ''' <summary>
    ''' The database type and connection string are used by every query and insert, and they are the
    ''' destination of CopyData.
    ''' </summary>
    Private m_dbType As DBConnection.EnumDBType
    Private m_dbConStr As String
    Private m_createDefUser As Boolean = False
    Private m_newDatabaseName As String
    Private m_newDatabaseConString As String
    Private m_copyFromDbName As String
    ''' <summary>
    ''' This cache is filled on the first read of SQLDatabaseVersion; an empty value means the table
    ''' has not been read yet.
    ''' </summary>
    Private m_Version As String = String.Empty
    ''' <summary>
    ''' Stays Nothing until AddToCopyLog first runs, so CopyDataResults returns Nothing before any
    ''' table has been copied.
    ''' </summary>
    Private m_DataCopyLog As DataTable
    ''' <summary>
    ''' Only stores the settings; each method opens and closes its own connection.
    ''' </summary>
    Sub New(ByVal dbType As DBConnection.EnumDBType, ByVal dbConStr As String)
        m_dbType = dbType
        m_dbConStr = dbConStr
    End Sub

    ''' <summary>
    ''' Each of the three steps looks for an existing record first, so calling this twice with the
    ''' same user name leaves one user, one "Admin" profile and one link between them (precedence
    ''' 0).
    ''' </summary>
    Public Sub CreateDefaultUser(ByVal userName As String, ByVal firstName As String, ByVal lastName As String, ByVal email As String)
        Dim adminProfileGUID As Guid = CreateProfileIfMissing("Admin", True)
        Dim adminUserGUID As Guid = CreateUserIfMissing(Trim(userName), Trim(firstName), Trim(lastName), Trim(email))
        AddUserProfileAssnIfMissing(adminUserGUID, adminProfileGUID, 0)
    End Sub

    Public Sub CreateCAIRSInternalDemoData()
    End Sub

    ''' <summary>
    ''' Runs the conversions chosen for the stored version, run-before option and product list, and
    ''' returns a text log with one line per conversion. Only the AfterHistoryConverted pass stamps
    ''' the version row; earlier passes return straight after converting.
    ''' </summary>
    Public Function UpdateVersionTableAndConvertData(ByVal runBeforeOption As Common.Schema.IClsConvertData.RunBeforeOption, lstProduct As List(Of String)) As String
        Using db As New DBCon(m_dbType, m_dbConStr)
            Dim ver As New Common.Schema.Version
            Try
                ' The table is loaded with a command builder on this same DBCon, which lets
                ' UpdateThisDataset write rowData back later.
                Dim rowSchema As DataTable = GetSQLDatabaseVersion(db)
                Dim rowData As DataRow
                Dim sqlVersion As String
                If rowSchema.Rows.Count > 0 Then  'get existing row data
                    rowData = rowSchema.Rows(0)
                    sqlVersion = rowData(ver.Fn(Common.Schema.Version.Fields.Version_Number, False)).ToString
                Else  'make a new datarow
                    rowData = rowSchema.NewRow
                    sqlVersion = String.Empty
                End If
                Dim conversionResults As String = String.Empty
                Dim exConversion As Exception = Nothing
                ' A database with no version row is treated as already at the code's current
                ' version, so the conversions are chosen as if starting from that version.
                If sqlVersion = String.Empty Then sqlVersion = Common.Schema.Version.VersionNumber
                If sqlVersion <> String.Empty Then
                    'Run conversions
                    Dim convData As New Common.Schema.ConversionDataParams(m_dbConStr, db.ConnectionSQLServer, sqlVersion, New DbCreatorProgress, "")
                    ' The loop stops at the first failure, so later conversions in the list do not
                    ' run against a half-converted database.
                    Dim lstConv As List(Of Common.Schema.IClsConvertData) = TableCreationManagement.ReturnCAIRSConversionsToRun(sqlVersion, runBeforeOption, lstProduct)
                    For Each itm As Common.Schema.IClsConvertData In lstConv
                        ' The shared progress object is reset before each conversion, so the
                        ' message appended after it is the one that conversion left behind.
                        convData.Progress.CurrentRecord = 0
                        convData.Progress.UpdateProgressMessage("Beginning conversion - " & itm.ConversionName)
                        Dim st As New Stopwatch
                        st.Start()
                        Try
                            conversionResults = conversionResults & vbCrLf & "Conversion results for " & itm.ConversionName & " . . . "
                            itm.RunConversion(convData)
                        Catch ex As Exception
                            ' The failure is kept and rethrown after the loop. The inner exception
                            ' also carries the conversion name in its Data under "Conversion
                            ' Name".
                            exConversion = New ApplicationException("Failed to run the conversion, " & itm.ConversionName, ex)
                            ex.Data.Add("Conversion Name", itm.ConversionName)
                            Exit For
                        End Try
                        st.Stop()
                        conversionResults &= "Successful"
                        If convData.Progress.CurrentMessage <> String.Empty Then conversionResults = conversionResults & " - " & convData.Progress.CurrentMessage
                        conversionResults = conversionResults & " - " & st.Elapsed.ToString
                    Next
                End If

                ' The results text is lost on failure; the caller sees only the wrapped exception
                ' chain.
                If exConversion IsNot Nothing Then Throw New ApplicationException("A database conversion has failed", exConversion)

                ' For example, a run with any other option returns the log here and leaves the
                ' version row unchanged, so the same conversions can be chosen again on the next
                ' pass.
                If runBeforeOption <> Common.Schema.IClsConvertData.RunBeforeOption.AfterHistoryConverted Then Return conversionResults
                ' The version row is stamped with the code's version, the current time, and a flag
                ' requiring system initialisation.
                rowData(ver.Fn(Common.Schema.Version.Fields.Version_Number, False)) = Common.Schema.Version.VersionNumber
                rowData(ver.Fn(Common.Schema.Version.Fields.Conversion_Date, False)) = Now
                rowData(ver.Fn(Common.Schema.Version.Fields.Require_System_Init, False)) = True
                ' A row made by NewRow is detached until it is added, so this step turns a
                ' first-time stamp into an insert, while an existing row becomes an update.
                If rowData.RowState = DataRowState.Detached Then rowSchema.Rows.Add(rowData)
                db.UpdateThisDataset()
                Return conversionResults
            Finally
                ' The connection is closed whether the conversions succeed, fail or return early.
                db.Connection.Close()
            End Try
        End Using
    End Function

    Public ReadOnly Property SQLDatabaseVersion() As String
        Get
            ' The table is queried only while the cache is empty, so a version written later by
            ' UpdateVersionTableAndConvertData is not seen by this same instance.
            If m_Version = String.Empty Then
                Using db As New DBCon(m_dbType, m_dbConStr)
                    Try
                        Dim rowSchema As DataTable = GetSQLDatabaseVersion(db)
                        Dim rowData As DataRow
                        Dim ver As New Common.Schema.Version
                        If rowSchema.Rows.Count > 0 Then  'get existing row data
                            rowData = rowSchema.Rows(0)
                            m_Version = rowData(ver.Fn(Common.Schema.Version.Fields.Version_Number, False)).ToString
                        Else
                            ' With no version row, the fixed value "11" is reported and cached.
                            m_Version = "11"
                        End If
                    Finally
                        db.Connection.Close()
                    End Try
                End Using
            End If
            Return m_Version
        End Get
    End Property
    ''' <summary>
    ''' Any error while reading is swallowed and an empty DataTable comes back. Callers then see
    ''' zero rows and take their no-row branch.
    ''' </summary>
    Public Function GetSQLDatabaseVersion(ByVal db As DBCon) As DataTable
        Dim ret As New DataTable
        Dim scmVersion As String
        Dim ver As New Common.Schema.Version
        Try
            scmVersion = "SELECT * FROM " & ver.TableName
            ' Brackets are given as the quote characters for the generated commands, and the first
            ' table of the dataset is returned.
            ret = db.NewDatasetWithCommandBuilder(scmVersion, "[", "]", "NewDataset").Tables(0)
        Catch ex As Exception
        End Try
        Return ret
    End Function


#Region " Copy Database Data .... "



    ''' <summary>
    ''' Rebuilds the instance connection string with its catalog switched to databaseName, and also
    ''' stores the result in m_newDatabaseConString. For example, "Server=s;Database=Old;User Id=u"
    ''' becomes "Server=s;User Id=u;Database=New;".
    ''' </summary>
    Public Function CreateNewDatabaseConString(ByVal databaseName As String) As String
        Dim constr As String = m_dbConStr
        Dim conStrArray As String() = constr.Split(CChar(";"))
        Dim conStrList As New ArrayList
        conStrList.AddRange(conStrArray)

        Dim dataSourceString As String = "Data Source"
        Dim serverString As String = "Server"
        Dim initCatString As String = "Initial Catalog"
        Dim databaseString As String = "Database"
        Dim userIdString As String = "User Id"
        Dim passwordString As String = "Password"

        Dim currentConString As String
        Dim currentdatabaseName As String

        Dim conStrArrayIndex As String()
        Dim newConStr As String = ""

        For i As Integer = 0 To conStrList.Count - 1


            ' A segment whose value itself contains "=" splits into more than two parts and is
            ' kept unchanged.
            conStrArrayIndex = conStrList(i).ToString.Split(CChar("="))

            If conStrArrayIndex.Length = 2 Then

                currentConString = conStrArrayIndex(0)
                currentdatabaseName = conStrArrayIndex(1)

                ' Keys are matched exactly, with no trimming and case-sensitive, so " Database" or
                ' "database" is left alone. Only the first match is replaced.
                If currentConString = initCatString Or currentConString = databaseString Then
                    currentdatabaseName = databaseName
                    ' The replaced pair moves to the end of the list. Exit For stops the loop
                    ' before the shifted indexes are visited.
                    conStrList.RemoveAt(i)
                    conStrList.Add(currentConString + "=" + currentdatabaseName)
                    Exit For
                End If
            End If
        Next
        ' Empty segments, such as the one left by a trailing ";", are dropped, and every kept
        ' segment gets a ";" after it.
        For i As Integer = 0 To conStrList.Count - 1
            If conStrList(i).ToString <> "" Then
                newConStr = newConStr + conStrList(i).ToString + ";"
            End If
        Next
        m_newDatabaseConString = newConStr
        Return newConStr
    End Function

    ''' <summary>
    ''' Equal compares the source rows read with the destination's full row count. For example, 120
    ''' rows copied into a table that already held 5 logs 120 against 125 and Equal False.
    ''' </summary>
    Private Sub AddToCopyLog(ByVal tableName As String, ByVal oldRowCount As Integer, ByVal newRowCount As Integer)
        If m_DataCopyLog Is Nothing Then CreateCopyLog()
        Dim newRow As DataRow = m_DataCopyLog.NewRow
        newRow(LogColumns.Table_Name.ToString) = tableName
        newRow(LogColumns.New_row_count.ToString) = newRowCount
        newRow(LogColumns.Old_row_count.ToString) = oldRowCount
        newRow(LogColumns.Equal.ToString) = (oldRowCount = newRowCount)
        m_DataCopyLog.Rows.Add(newRow)
    End Sub

    Private Sub CreateCopyLog()
        m_DataCopyLog = New DataTable("Data Copy Log")
        m_DataCopyLog.Columns.Add(LogColumns.Table_Name.ToString, GetType(String))
        ' Both count columns are typed String, so the integers are stored as text.
        m_DataCopyLog.Columns.Add(LogColumns.Old_row_count.ToString, GetType(String))
        m_DataCopyLog.Columns.Add(LogColumns.New_row_count.ToString, GetType(String))
        m_DataCopyLog.Columns.Add(LogColumns.Equal.ToString, GetType(Boolean))
    End Sub

    Public ReadOnly Property CopyDataResults() As DataTable
        Get
            Return m_DataCopyLog
        End Get
    End Property

    ''' <summary>
    ''' Copies every non-abstract schema table from oldDBName (the same server, with the catalog
    ''' swapped) into this instance's database, and returns the copy log. A failing table is
    ''' recorded and skipped, so one bad table does not stop the rest.
    ''' </summary>
    Public Function CopyData(ByVal oldDBName As String) As DataTable
        m_copyFromDbName = oldDBName
        Dim newDBConStr As String = m_dbConStr
        ' The source connection string is built from the destination's, so both databases share
        ' server and credentials.
        Dim oldDBConStr As String = CreateNewDatabaseConString(oldDBName)

        ' With no column mappings set, SqlBulkCopy matches columns by position, so source and
        ' destination tables need the same column order.
        Dim bcp As New SqlClient.SqlBulkCopy(newDBConStr, SqlClient.SqlBulkCopyOptions.Default)
        ' BulkCopyTimeout is in seconds.
        bcp.BulkCopyTimeout = 2000

        Dim lstTypes As List(Of Type) = TableCreationManagement.ReturnAllDBSchemaClassTypes
        Dim schemaCreator As Common.Schema.IClsDatabaseSchema
        Dim oldDbCon As New DBCon(m_dbType, oldDBConStr)
        Dim scmSQL As String
        Dim dataAdapter As SqlClient.SqlDataAdapter
        Dim lstExceptions As New Text.StringBuilder
        Dim blnLoadAgain As Boolean = False
        Dim intLoadRetryCount As Integer = 0
        Dim exConvert As Exception = Nothing
        Dim datasetOld As DataSet
        'Loop through each table, bring the data over and put it in the new database
        For Each typTbl As Type In lstTypes
            If typTbl.IsAbstract Then Continue For
            Try
                'Bring the data over into a dataset
                datasetOld = New DataSet
                ' Each schema type is created through its parameterless constructor, only to
                ' obtain its table name.
                schemaCreator = CType(Activator.CreateInstance(typTbl), Common.Schema.IClsDatabaseSchema)
                scmSQL = "SELECT * FROM " & schemaCreator.TableName
                dataAdapter = CType(oldDbCon.NewAdapter(scmSQL), SqlClient.SqlDataAdapter)
                dataAdapter.Fill(datasetOld)
                If datasetOld.Tables.Count > 0 Then
                    ' Renaming the filled table makes it match the bulk-copy destination name and
                    ' the log entry.
                    datasetOld.Tables(0).TableName = schemaCreator.TableName
                    intLoadRetryCount = 0
                    ' A failed write is tried once more: the first failure sets the count to 1 and
                    ' loops, and a second failure makes it 2 and stops, so each table gets at most
                    ' two attempts and a log row for each.
                    Do
                        blnLoadAgain = CopyOldDataToNewDatabase(bcp, datasetOld.Tables(schemaCreator.TableName), exConvert)
                        If blnLoadAgain Then intLoadRetryCount += 1
                    Loop While blnLoadAgain AndAlso intLoadRetryCount <= 1
                End If
            Catch ex As System.Exception
                ' Per-table errors, from reading, creating the schema object or counting, are
                ' collected here and the loop moves on to the next table.
                lstExceptions.Append(ex.ToString)
            End Try
        Next

        bcp.Close()
        oldDbCon.Close()
        Return m_DataCopyLog

    End Function

    ''' <summary>
    ''' Returns True when the write failed and may be retried, or False on success, and passes the
    ''' failure back through copyException.
    ''' </summary>
    Private Function CopyOldDataToNewDatabase(ByVal bcp As SqlClient.SqlBulkCopy, ByVal sourceTable As DataTable, ByRef copyException As Exception) As Boolean
        Try
            bcp.DestinationTableName = sourceTable.TableName
            bcp.WriteToServer(sourceTable)
        Catch ex As Exception
            copyException = ex
            Return True
        Finally
            ' The Finally block logs success and failure alike, before either return value reaches
            ' the caller.
            AddToCopyLog(sourceTable.TableName, sourceTable.Rows.Count, GetNewDatatableRowCount(sourceTable.TableName))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Counts all rows now in the destination table on a fresh connection to this instance's
    ''' database; the table name goes into the SQL without brackets.
    ''' </summary>
    Private Function GetNewDatatableRowCount(ByVal tblName As String) As Integer
        Dim conv As New DBCon(m_dbType, m_dbConStr)
        Dim sql As String = "SELECT Count(*) as TheNumberOfRecords FROM " & tblName
        Dim num As String

        num = conv.GetString(sql)
        conv.Close()


        Return CInt(num)

    End Function


#End Region


#Region " Create Default User "
    ''' <summary>
    ''' Inserts a user-to-profile link only when none exists for the pair, so repeated setup calls
    ''' stay idempotent.
    ''' </summary>
    Private Sub AddUserProfileAssnIfMissing(ByVal userGUID As Guid, ByVal profileGuid As Guid, ByVal precedenceLevel As Integer)
        If DoesUserProfileAssociationExist(userGUID, profileGuid) Then Exit Sub

        'Create one
        Dim tbl As New Common.Schema.UserProfileAssociation
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim insertCmd As IInsertCommandBuilder = db.CreateInsertCommandBuilder(tbl.TableName)
        insertCmd.AddField(tbl.Fn(Common.Schema.UserProfileAssociation.Fields.ProfileGUID, False), profileGuid, DbType.Guid)
        insertCmd.AddField(tbl.Fn(Common.Schema.UserProfileAssociation.Fields.UserGUID, False), userGUID, DbType.Guid)
        insertCmd.AddField(tbl.Fn(Common.Schema.UserProfileAssociation.Fields.PrecedenceLevel, False), precedenceLevel, DbType.Int32)

        Using cmd As System.Data.Common.DbCommand = insertCmd.BuildDbCommand(True)
            db.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

    End Sub

    ''' <summary>
    ''' Counts the rows that match both the user and the profile GUID; the pair exists when the
    ''' count is above zero.
    ''' </summary>
    Private Function DoesUserProfileAssociationExist(ByVal userGuid As Guid, ByVal profileGuid As Guid) As Boolean
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim tbl As New Common.Schema.UserProfileAssociation
        Dim cmdBuilder As ICommandBuilder = db.CreateCommandBuilder
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddAggregateField(tbl.Fn(Common.Schema.UserProfileAssociation.Fields.UserGUID, False), Unique.Utilities.SQLAggregateFunction.Count)
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(tbl.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(tbl.Fn(Common.Schema.UserProfileAssociation.Fields.UserGUID, False), "=", userGuid, DbType.Guid)
        cmdBuilder.AddAndClause()
        cmdBuilder.AddSQLExpression(tbl.Fn(Common.Schema.UserProfileAssociation.Fields.ProfileGUID, False), "=", profileGuid, DbType.Guid)
        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Return CInt(db.ExecutionManager.ExecuteScalar(cmd)) > 0
        End Using

    End Function

    ''' <summary>
    ''' Returns the existing GUID when the user name is already present, and otherwise inserts an
    ''' enabled, activated, non-enterprise user under a new GUID.
    ''' </summary>
    Private Function CreateUserIfMissing(ByVal username As String, Optional ByVal firstName As String = "", Optional ByVal lastName As String = "", Optional ByVal email As String = "") As Guid
        Dim tbl As New Common.Schema.User
        Dim userGuid As Guid = GetUserGuidByUserNameIfFound(username)
        If userGuid <> Guid.Empty Then Return userGuid

        'Create one
        userGuid = Guid.NewGuid
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim insertCmd As IInsertCommandBuilder = db.CreateInsertCommandBuilder(tbl.TableName)
        insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.GUID, False), userGuid, DbType.Guid)
        insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.User_Name, False), username, DbType.String)
        ' Empty name parts and email are left out of the insert rather than written as empty
        ' strings.
        If firstName <> "" Then insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.First_Name, False), firstName, DbType.String)
        If lastName <> "" Then insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.Last_Name, False), lastName, DbType.String)
        If email <> "" Then insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.Email_Address, False), email, DbType.String)
        insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.Disabled, False), False, DbType.Boolean)
        insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.Activation_Status, False), True, DbType.Boolean)
        insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.Delegate_Password, False), False, DbType.Boolean)
        insertCmd.AddField(tbl.Fn(Common.Schema.User.Fields.Enterprise_User, False), False, DbType.Boolean)

        Using cmd As System.Data.Common.DbCommand = insertCmd.BuildDbCommand(True)
            db.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

        Return userGuid
    End Function

    ''' <summary>
    ''' ExecuteScalar gives the first column of the first row, or null when no row matches. Callers
    ''' compare the converted result with Guid.Empty to mean not found.
    ''' </summary>
    Private Function GetUserGuidByUserNameIfFound(ByVal userName As String) As Guid
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim tbl As New Common.Schema.User
        Dim cmdBuilder As ICommandBuilder = db.CreateCommandBuilder
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddRawSQLText(tbl.Fn(Common.Schema.User.Fields.GUID, False))
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(tbl.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(tbl.Fn(Common.Schema.User.Fields.User_Name, False), "=", userName, DbType.String)
        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Return Unique.Utilities.GuidHelper.ObjectToGuid(db.ExecutionManager.ExecuteScalar(cmd))
        End Using

    End Function

    ''' <summary>
    ''' Finds a profile by name or inserts an enabled, non-custom one under a new GUID, returning
    ''' its GUID either way.
    ''' </summary>
    Private Function CreateProfileIfMissing(ByVal name As String, ByVal isMaster As Boolean) As Guid
        Dim profileGuid As Guid = GetProfileGuidByNameIfFound(name)
        If profileGuid <> Guid.Empty Then Return profileGuid

        Dim tbl As New Common.Schema.Profile
        'Create one
        profileGuid = Guid.NewGuid
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim insertCmd As IInsertCommandBuilder = db.CreateInsertCommandBuilder(tbl.TableName)
        insertCmd.AddField(tbl.Fn(Common.Schema.Profile.Fields.GUID, False), profileGuid, DbType.Guid)
        insertCmd.AddField(tbl.Fn(Common.Schema.Profile.Fields.Profile_Name, False), name, DbType.String)
        insertCmd.AddField(tbl.Fn(Common.Schema.Profile.Fields.Disabled, False), False, DbType.Boolean)
        insertCmd.AddField(tbl.Fn(Common.Schema.Profile.Fields.Custom_Profile, False), False, DbType.Boolean)

        Using cmd As System.Data.Common.DbCommand = insertCmd.BuildDbCommand(True)
            db.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

        Return profileGuid

    End Function

    Private Function GetProfileGuidByNameIfFound(ByVal name As String) As Guid

        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim tbl As New Common.Schema.Profile
        Dim cmdBuilder As ICommandBuilder = db.CreateCommandBuilder
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddRawSQLText(tbl.Fn(Common.Schema.Profile.Fields.GUID, False))
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(tbl.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(tbl.Fn(Common.Schema.Profile.Fields.Profile_Name, False), "=", name, DbType.String)

        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Return Unique.Utilities.GuidHelper.ObjectToGuid(db.ExecutionManager.ExecuteScalar(cmd))
        End Using
    End Function


#End Region

#Region " Create Initial Startup Data "

    ''' <summary>
    ''' Every key is looked up before it is inserted, and the billing plans are created only when
    ''' none exist, so running this again adds nothing.
    ''' </summary>
    Public Sub CreateInitialStartupData()
        CreateSwitchConnectionKeyDefinition("CoreLogin", "CoreLogin Connection")
        CreateSwitchConnectionKeyDefinition("OSSGate", "OSSGate Connection")
        CreateSwitchConnectionKeyDefinition("RLogin", "RLogin Connection")
        CreateSwitchConnectionKeyDefinition("RLoginCore", "Second connection used during RLogin")
        CreateSwitchConnectionKeyDefinition("Standard", "Standard Connection")
        CreateSwitchConnectionKeyDefinition("SSH", "Connection to the SSH box in front of the server")
        CreateSwitchConnectionKeyDefinition("AvayaSMGR", "Connection to the Avaya System Manager")
        CreateSwitchConnectionKeyDefinition("AvayaSM", "Connection to the Avaya Session Manager")
        CreateSwitchConnectionKeyDefinition("AvayaAES", "Connection to the Avaya Application Enablement Server")
        CreateSwitchConnectionKeyDefinition("AvayaCM", "Connection to the Avaya Communication Manager")
        CreateDefaultBillCyclePlanLog()
    End Sub

    ''' <summary>
    ''' Unlike the other inserts, this one and its lookup put the table name in brackets.
    ''' </summary>
    Private Sub CreateSwitchConnectionKeyDefinition(ByVal connectionKey As String, ByVal desc As String)
        'Check to see if it exists already, if it does then leave
        Dim connectionKeyGuid As Guid = GetSwitchConnectionKeyByNameIfFound(connectionKey)
        If connectionKeyGuid <> Guid.Empty Then Exit Sub

        Dim tbl As New Common.Schema.SwitchConnectionKeyDefinition
        connectionKeyGuid = Guid.NewGuid
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim insertCmd As IInsertCommandBuilder = db.CreateInsertCommandBuilder("[" & tbl.TableName & "]")
        insertCmd.AddField(tbl.Fn(Common.Schema.SwitchConnectionKeyDefinition.Fields.GUID, False), connectionKeyGuid, DbType.Guid)
        insertCmd.AddField(tbl.Fn(Common.Schema.SwitchConnectionKeyDefinition.Fields.Connection_Key, False), connectionKey, DbType.String)
        insertCmd.AddField(tbl.Fn(Common.Schema.SwitchConnectionKeyDefinition.Fields.Description, False), desc, DbType.String)

        Using cmd As System.Data.Common.DbCommand = insertCmd.BuildDbCommand(True)
            db.ExecutionManager.ExecuteNonQuery(cmd)
        End Using
    End Sub

    Private Function GetSwitchConnectionKeyByNameIfFound(ByVal connectionKeyName As String) As Guid
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        Dim tbl As New Common.Schema.SwitchConnectionKeyDefinition
        Dim cmdBuilder As ICommandBuilder = db.CreateCommandBuilder
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddRawSQLText(tbl.Fn(Common.Schema.SwitchConnectionKeyDefinition.Fields.GUID, False))
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText("[" & tbl.TableName & "]")
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(tbl.Fn(Common.Schema.SwitchConnectionKeyDefinition.Fields.Connection_Key, False), "=", connectionKeyName, DbType.String)
        Using cmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Return Unique.Utilities.GuidHelper.ObjectToGuid(db.ExecutionManager.ExecuteScalar(cmd))
        End Using


    End Function

    ''' <summary>
    ''' Seeds a separate yearly plan for the prepaid and the postpaid account types.
    ''' </summary>
    Private Sub CreateDefaultBillCyclePlanLog()
        CreateDefaultBillingCyclePlan(Common.Schema.BillingAccount.Account_Type.prepaid)
        CreateDefaultBillingCyclePlan(Common.Schema.BillingAccount.Account_Type.postpaid)
    End Sub

    ''' <summary>
    ''' Creates twelve monthly cycles for accountType unless its loaded plan already has entries;
    ''' leaving through Exit Sub still disposes the connection through Using.
    ''' </summary>
    Private Sub CreateDefaultBillingCyclePlan(ByVal accountType As Common.Schema.BillingAccount.Account_Type)
        Dim db As IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(m_dbConStr)
        'This code will create a year of billing - start with Jan 1, 2010
        Using con As IConnectionManager = db.CreateConnectionManager(ConnectionInitializationBehavior.OpenImmediately)
            'Return if we find a current plan
            Dim loader As New Common.Helpers.DAOCore.Billing.CyclePlanLoader(accountType)
            Dim plan As Common.Helpers.Utility.Billing.BillingCyclePlan = loader.Load(con)
            If plan.LstPlan.Count > 0 Then Exit Sub
            'start fresh with some base plans
            Dim firstDayOfBilling As Date = CType("December 31, 2009", Date)
            Dim invoiceDay As Integer = 5
            Dim paymentDay As Integer = 15
            Dim tbl As New Common.Schema.BillingCyclePlan
            For i As Integer = 1 To 12
                firstDayOfBilling = firstDayOfBilling.AddDays(1)
                Dim insertCmd As IInsertCommandBuilder = con.CreateInsertCommandBuilder(tbl.TableName)
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.GUID, False), Guid.NewGuid, DbType.Guid)
                ' Sequence runs from 1 to 12, in step with the month of firstDayOfBilling.
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.Sequence, False), i, DbType.Byte)
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.From_Date, False), firstDayOfBilling, DbType.Date)
                ' Adding one month and taking off one day gives the month's last day. For example,
                ' in a 28-day February the From date is the 1st and the To date is the 28th, and
                ' the next pass adds one day to reach the 1st of March.
                firstDayOfBilling = firstDayOfBilling.AddMonths(1).AddDays(-1)
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.To_Date, False), firstDayOfBilling, DbType.Date)
                ' Billing falls 5 days after the cycle ends, and the due date 15 days after that:
                ' with a cycle ending on the 28th, billing is on the 5th and the due date on the
                ' 20th of the next month.
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.Billing_Date, False), firstDayOfBilling.AddDays(invoiceDay), DbType.Date)
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.Due_Date, False), firstDayOfBilling.AddDays(invoiceDay + paymentDay), DbType.Date)
                ' The account type is stored as a byte, like Sequence.
                insertCmd.AddField(tbl.Fn(Common.Schema.BillingCyclePlan.Fields.Account_Type, False), accountType, DbType.Byte)

                Using cmd As System.Data.Common.DbCommand = insertCmd.BuildDbCommand(True)
                    db.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            Next
        End Using


    End Sub

#End Region


End Class
