Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Definition.General
Imports RunBeforeOption = Unique.CAIRS.Common.Schema.IClsConvertData.RunBeforeOption
Imports Unique.CAIRS.Common.Schema.StoredProcedure.StoredProcedureBase
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DDL
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.Meta.DBTool
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Public Class DBCreator
    Implements IDisposable


#Region "Instance Variables"

    Private m_dbcon As DBCon

    Private m_FileGroupPath As String


    Private m_DBConStr As String

    Private m_CmdLineManager As CommandLineManager

    Private m_dsToPreview As DataSet

    Private m_cnx As IConnectionManager

    ' Set by the KEEPVIEWS command line option
    Private Shared m_keepExistingViews As Boolean

#End Region

    Sub New(ByVal dbConStr As String, ByVal fileGroupPath As String, ByVal cmdLineManager As CommandLineManager, ByVal dsToPreview As DataSet)

        m_DBConStr = dbConStr
        m_dbcon = New DBCon(DBConnection.EnumDBType.SQLServer, m_DBConStr)
        Dim oDAOManager As IDAOManager = DAOFactory.CreateSqlServerDAOManager(m_DBConStr)
        ' The connection opens here and stays open until Dispose.
        m_cnx = oDAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)

        Me.m_FileGroupPath = fileGroupPath
        Me.m_CmdLineManager = cmdLineManager
        Me.m_dsToPreview = dsToPreview

    End Sub



#Region "Create SQL Tables and Views"
    ''' <summary>The main function of creating SQL tables and views.</summary>
    ''' <returns>Return a string with some message, in most case, an empty string.</returns>
    Public Function CreateSqlDatatablesAndViews() As String

        Dim watch As New Stopwatch()

        watch.Start()

        Dim result As String

        Dim initialCatalog As String = String.Empty
        Dim recoveryModel As Component.RecoveryModelType = Component.RecoveryModelType.BULK_LOGGED

        Try
            result = ""

            Dim createDbMsg As String
            Dim oDbRecoveryModel As New DatabaseRecoveryModel(m_cnx)
            initialCatalog = GetInitialCatalog(m_DBConStr)
            DAOSettings.OverrideConnectionString = m_DBConStr
            'Run in BULK_LOGGED for performance
            Try
                ' The mode name is parsed case-insensitively. Any failure in the read, the
                ' parse or the switch is swallowed, and the build then runs in whatever mode
                ' the database already had.
                recoveryModel = DirectCast([Enum].Parse(GetType(Component.RecoveryModelType), oDbRecoveryModel.GetDatabaseRecoveryModel(initialCatalog), True), Component.RecoveryModelType)
                If recoveryModel = Component.RecoveryModelType.Full Then
                    oDbRecoveryModel.ChangeDatabaseRecoveryModel(initialCatalog, Component.RecoveryModelType.BULK_LOGGED)
                End If
            Catch ex As Exception
            End Try


            Dim dbType As DBConnection.EnumDBType = DBConnection.EnumDBType.SQLServer
            result &= "Conversion before setting run successfully"

            Dim v As New CAIRSDBDefaults(DBConnection.EnumDBType.SQLServer, m_DBConStr)
            Try
                result &= v.UpdateVersionTableAndConvertData(RunBeforeOption.BeforeDiscrepancyChanges, m_CmdLineManager.ProductList)
            Catch ex As Exception
                result &= vbCrLf & "** FAILED TO CONVERT DATA AND UPDATE THE VERSION NUMBER **" & vbCrLf & vbCrLf & ex.ToString
            End Try


            createDbMsg = CreateDatabase(dbType, m_DBConStr, m_dsToPreview, Me.m_FileGroupPath)
            ' Both fixed outcomes are blanked, so only some other text returned by
            ' CreateSourceDatabase is appended to the result further down.
            Select Case createDbMsg
                Case "Success"
                    createDbMsg = String.Empty
                Case "Failed"
                    createDbMsg = String.Empty
            End Select


            ' We need to determine what views should be destroyed.
            ' The way this works is that: oCreator.DbTableCreated must be called before using this.
            ' Then, oCreator.GetAllCAIRSViews will return a Hashtable with the CAIRS managed views as
            ' the key, and the supporting SQL as the object.
            ' Now, that means that some views can NOT be added to the hastable - either because they are 
            ' system/security views, or some views may not have source data for the tables used in the views as
            ' they don't exist for that customer/product.
            '
            'finally, we will also sort the views (in the order that they should be deleted)
            Dim allViews As Hashtable
            Dim listOfViewsToDelete As List(Of String) = Nothing
            allViews = TableCreationManagement.ReturnAllCAIRSViews(EnumDBType.SQLServer, listOfViewsToDelete, m_CmdLineManager.BetaSchemaList, m_CmdLineManager.ProductList, Nothing)
            Dim oViewCreator As New ViewCreation(m_cnx)
            Dim gateway As New DataADOXSqlServer

            Dim sFailedToCreateThese As String = String.Empty
            Dim result2 As String

            dbCreatorMessages.GeneralMessage = "Recreating all views"

            ' Dropping first lets each view be rebuilt against the new table layout. KEEPVIEWS
            ' skips the drop, but CreateView is still called for every view.
            If Not m_keepExistingViews Then
                oViewCreator.DeleteAllViews(False)
            End If

            'WARNING: A very interesting run-time error can occur within these loops (FOR EACH)
            'We got a System.NullReferenceException but in the DEBUGGER the code could not run the code.
            'On certain servers we can also 
            'hover over the object (collection) and see that it's value is NOTHING (almost as if the object was de-refferenced).
            'This means that the System gc
            'and once the object that the collecio belongs (whereby a Garbage collection occurs).
            'http://blogs.msdn.com/b/csharpfaq/archive/2006/10/17/strange-nullreferenceexception-in-c.aspx
            'WARNING: When DEBUGGING remember that you need to disable 
            'TOOLS | Options | DEBUGGER | Just-In-Time DEBUGGING -- Catch exceptions in:
            '       Windows Application Code.
            'Now, and up to a point anyway whereby these loops run my debugger catches the errors as an Unhandled System.NullReferenceException.
            'However, this is NOT a BUG but a strage hidden feature of the .NET framework finally reveled.
            '-----------------------------------
            'There are a subtle differences between the Debug and the Release versions of your code.
            'Debug versions of your code do not get all of the same optimizations that Release versions
            'get, and you will encounter more frequently bugs in your code when compiled for Release 
            'mode than you do in Debug mode. That's one reason why you see so much discussion about 
            'testing your code under the Release configuration.
            'Some of these are expected and "good"
            '(like local variables not staying in scope that long), however some of them are potentially "bad"
            '(like objects becoming eligible as targets for garbage collection sooner than you expect).
            '-----------------------------------
            'There's a subtlety which you need to be aware of though.
            'GC.KeepAlive(foo) extends the lifetime of foo to that of the method call. 
            ' In particular it ensures that foo won't be eligible for garbage collection at the start of the call. 
            ' Access to instance variables of foo (implicitly including methods on foo) won't prevent collection of foo.

            If Not listOfViewsToDelete Is Nothing Then
                If Not allViews Is Nothing Then
                    Dim sViewName As String
                    For Each sViewName In listOfViewsToDelete
                        Debug.WriteLine(String.Format("View Name: {0}", sViewName))
                        ' A name in the ordered list that is missing from the hashtable makes
                        ' ToString throw, and that ends the whole run in the general Catch
                        ' below.
                        result2 = oViewCreator.CreateView(sViewName, allViews(sViewName).ToString)
                        If result2 <> String.Empty Then
                            If sFailedToCreateThese = String.Empty Then
                                sFailedToCreateThese = "Database creation failed - Failed to create the following views:"
                            End If
                            sFailedToCreateThese &= vbCrLf & result2
                        End If
                    Next
                End If
            Else
                If Not allViews Is Nothing Then
                    Dim oVwEntry As DictionaryEntry

                    ' With no ordered list, views are created in Hashtable enumeration order,
                    ' which follows no fixed sequence.
                    For Each oVwEntry In allViews
                        result2 = oViewCreator.CreateView(oVwEntry.Key.ToString, oVwEntry.Value.ToString)
                        If result2 <> String.Empty Then
                            If sFailedToCreateThese = String.Empty Then
                                sFailedToCreateThese = "Database creation failed - Failed to create the following views:"
                            End If
                            sFailedToCreateThese &= vbCrLf & result2
                        End If
                    Next
                End If
            End If

            ' build stored procedures 
            StoredProceduresBase.BuildStoredProcedures()

            ' Stopped here, so the reported time covers the pre-conversion, schema, views and
            ' procedures, but not the after-conversion that follows.
            watch.Stop()

            If sFailedToCreateThese <> String.Empty Then
                result &= vbCrLf & sFailedToCreateThese
            Else
                result &= vbCrLf & "Database created successfully"
            End If
            result &= " - " & watch.Elapsed.ToString()

            If createDbMsg <> String.Empty Then
                result &= vbCrLf & createDbMsg + vbCrLf
            End If

            Dim v3 As New CAIRSDBDefaults(DBConnection.EnumDBType.SQLServer, m_DBConStr)


            Try

                result &= v3.UpdateVersionTableAndConvertData(RunBeforeOption.AfterTableAndViewCreation, m_CmdLineManager.ProductList)
                ' The last pass: only it writes the Version row (CAIRSDBDefaults), once every conversion above has run.
                result &= v3.UpdateVersionTableAndConvertData(RunBeforeOption.AfterHistoryConverted, m_CmdLineManager.ProductList)
                ' The startup data (switch connection keys, the default bill cycle plans), as 013 writes it after its repairs.
                v3.CreateInitialStartupData()

            Catch ex As Exception
                result &= vbCrLf & "** FAILED TO CONVERT DATA AND UPDATE THE VERSION NUMBER **" & vbCrLf & vbCrLf & ex.ToString
            End Try

            If dbCreatorMessages.NumberOfRecordsProcessed > 0 Then

                Dim ts As TimeSpan = dbCreatorMessages.EndTime.Subtract(dbCreatorMessages.StartTime)

                Dim hours As Integer = ts.Hours
                Dim minutes As Integer = ts.Minutes
                Dim seconds As Integer = ts.Seconds

                ' Hours is the 0-23 part of the span, so whole days are dropped, and no zero
                ' padding is applied. For example, 1h 5m 7s gives "1:5:7" and 3m 9s gives
                ' "3:9".
                Dim msg As String = CStr(IIf(hours > 0, hours.ToString & ":", "")) & minutes.ToString & ":" & seconds.ToString

                ' "HH" is a 24-hour clock, so 14:05:00 prints as
                ' 14:05:00.
                result &= vbCrLf & "CONVERSION Start Time: " & dbCreatorMessages.StartTime.ToString("HH:mm:ss")
                result &= vbCrLf & "CONVERSION End Time: " & dbCreatorMessages.EndTime.ToString("HH:mm:ss")
                result &= vbCrLf & "CONVERSION took: " & msg

                result &= vbCrLf & "Records Processed: " & dbCreatorMessages.NumberOfRecordsProcessed.ToString

            End If

        Catch eReflectionTypeLoadException As ReflectionTypeLoadException
            result = "Database Creation Failed!" & vbCrLf

            result &= eReflectionTypeLoadException.ToString
            If eReflectionTypeLoadException.LoaderExceptions.Length > 0 Then
                For Each ex As Exception In eReflectionTypeLoadException.LoaderExceptions
                    result &= vbCrLf
                    result &= vbCrLf
                    result &= "Loader Exception:  " & ex.ToString
                    If TypeOf ex Is TypeLoadException Then
                        Dim eTypeLoadEx As TypeLoadException = CType(ex, TypeLoadException)
                        result &= vbCrLf
                        result &= "Related data type = "
                        result &= eTypeLoadEx.TypeName
                    End If
                Next
            End If
        Catch Ex As Exception
            result = "Database Creation Failed!" & vbCrLf

            result &= Ex.ToString
        Finally

            ' Restoring happens in Finally so that a failure anywhere above still puts the
            ' database back to Full. Errors here are swallowed so they cannot replace the
            ' result message.
            Try
                'Change back to FULL only if FULL is what we originally had set
                If recoveryModel = Component.RecoveryModelType.Full Then
                    Dim oDBrecovery As New DatabaseRecoveryModel(m_cnx)
                    oDBrecovery.ChangeDatabaseRecoveryModel(initialCatalog, recoveryModel)
                End If
            Catch ex As Exception

            End Try

        End Try


        Return result

    End Function

    ''' <summary>The main function of creating SQL Stored Procedures.</summary>
    ''' <returns>Return a boolean to indicate the success of the creation of stored procedure</returns>
    Public Function CreateSqlStoredProcedures(ByVal procedure As StoredProcedure.StoredProcedureBase) As Boolean
        Dim result As Boolean
        Try
            ' An existing procedure is dropped before creating, because CREATE PROCEDURE fails
            ' when the name is already taken.
            If m_dbcon.DatabaseStoredProcedureExists(procedure.ProcedureName) Then
                m_dbcon.DeleteProcedure(procedure.GetDeleteStoredProcedureCommand)
            End If
            m_dbcon.CreateProcedure(procedure.GetStoredProcedureText)
            result = True
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

#End Region

#Region "Create Database"

    ''' <summary>When we call this method without any dataset, we will create 
    ''' a new, empty dataset</summary>
    ''' <param name="DatabaseType">Based on the type of connection string,
    ''' this parameter distinguishes the kind of database we are going to work 
    ''' with</param>
    ''' <param name="ConnectionString">connection string that we will connect to
    ''' our database</param>
    Public Function CreateDatabase(ByVal DatabaseType As DBConnection.EnumDBType, _
    ByVal ConnectionString As String, ByVal NewDataset As DataSet, ByVal p_fileGroupPath As String) As String

        Dim DsNew As DataSet

        ' Without a dataset from the caller, an empty one is used.
        If NewDataset IsNot Nothing Then
            DsNew = NewDataset
        Else
            DsNew = New DataSet
        End If

        CreateDatabase_AddSchemaToNewDataset(DsNew)
        Dim result As String = CreateDatabase_DoCreate(DsNew, DatabaseType, ConnectionString, p_fileGroupPath)
        ' Clears the status text once the schema build has finished, whatever its outcome.
        dbCreatorMessages.GeneralMessage = String.Empty
        Return result
    End Function


#End Region


    Public Function TableExits(ByVal tblName As String, ByVal DatabaseType As DBConnection.EnumDBType, ByVal ConnectionString As String) As Boolean
        Dim conDN As New DBConnection(DatabaseType, ConnectionString, True)
        ' The connection opened here is closed only when the lookup succeeds.
        Dim result As Boolean = conDN.GetDatabaseSchemaTables.Contains(tblName)
        conDN.Connection.Close()
        Return result
    End Function

#Region "Create New Database Dataset"
    Private Sub CreateDatabase_AddSchemaToNewDataset(DsNew As DataSet)
        TableCreationManagement.CreateAllCAIRSTablesInDataset(DsNew, m_CmdLineManager.BetaSchemaList, m_CmdLineManager.ProductList)
    End Sub
#End Region

#Region "Create New Database Through Ado.NET/ADOX"
    Private Function CreateDatabase_DoCreate(DsNew As DataSet, ByVal DatabaseType As DBConnection.EnumDBType, ByVal ConnectionString As String, ByVal p_fileGroupPath As String) As String
        Select Case DatabaseType
            Case DBConnection.EnumDBType.SQLServer
                Using objConn As New SqlConnection(ConnectionString)
                    Try
                        Dim da As New DataADOXSqlServer
                        objConn.Open()
                        Dim dbFileGroup As New DatabaseFileGroup
                        Dim dbFileGroup2 As List(Of Component.FileGroup) = dbFileGroup.GetAllGroups(m_CmdLineManager.ProductList)


                        ' File groups are created before the tables, so tables can be placed
                        ' in them.
                        da.CreateMissingFileGroups(objConn, dbFileGroup2, p_fileGroupPath, ConnectionString)

                        Return da.CreateSourceDatabase(objConn, DsNew, ConnectionString)

                    Finally
                        If Not objConn Is Nothing Then
                            If objConn.State <> ConnectionState.Closed Then
                                objConn.Close()
                            End If
                        End If
                    End Try
                End Using
            Case DBConnection.EnumDBType.MSAccess
                Dim objConn As OleDbConnection = Nothing
                Try
                    objConn = New OleDbConnection(ConnectionString)
                    Dim gateway As New DataADOXMsAccess()
                    objConn.Open()
                    gateway.CreateSourceDatabase(objConn, DsNew)
                Finally
                    If Not objConn Is Nothing Then
                        If objConn.State <> ConnectionState.Closed Then
                            objConn.Close()
                        End If
                    End If
                End Try
                ' This is reached only when no exception escaped the Try above.
                Return "Success"
            Case Else
                ' The Return below is reached only if ThrowError returns instead of throwing.
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
                Return "Failed"
        End Select
    End Function
#End Region

    ''' <summary>This method searches and returns the 
    ''' intial catalog name from a connection string.
    ''' If it is not found, an empty string is returned.</summary>
    Public Shared Function GetInitialCatalog(ByVal connStr As String) As String
        ' Captures everything after "Initial Catalog=" up to the next semicolon or the end
        ' of the string, since \073 (';') is the one character left out of the class. For
        ' "Data Source=x;Initial Catalog=Sales;Integrated Security=True" this gives "Sales".
        ' A value given under the "Database=" keyword does not match.
        Dim Res As String = "(Initial Catalog=)([\000-\072\074-\377]*)"
        Dim ResMatch As Match

        ResMatch = Regex.Match(connStr, Res, RegexOptions.IgnoreCase)

        ' A failed match still has its groups, so this returns an empty string rather than
        ' throwing.
        Return ResMatch.Groups(2).Value
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                m_cnx.CloseConnection()
                CType(m_cnx, IDisposable).Dispose()

                m_dbcon.Close()

                m_dbcon.Dispose()

                ' The preview dataset passed to the constructor is disposed here, so the
                ' caller must not use it after this object is disposed.
                If m_dsToPreview IsNot Nothing Then
                    m_dsToPreview.Dispose()
                End If


            End If

        End If
        ' Set outside the If, so a second Dispose call does nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

    Public Class CommandLineManager

        Public Const Beta As String = "BETASCHEMA"
        Public Const Product As String = "PRODUCT"
        Public Const Connection As String = "CONNECTION"
        Public Const RowVersionAsCopy As String = "ROWVERSIONASCOPY"
        Public Const KeepViews As String = "KEEPVIEWS"
        Public Const EndCommand As String = "END"

        Private m_lstCurrent As List(Of String)
        Private m_nextIsConnectionString As Boolean
        Private m_conStringPassededIn As String

        Private m_lstBetaSchema As New List(Of String)
        Private m_lstProduct As New List(Of String)

        Public Sub ProcessCommandLine(ByVal cmdLineArgs As List(Of String))

            Dim item As String

            If cmdLineArgs.Count = 0 Then
                Return
            End If

            ' Keywords switch where the following plain items go. For example, "PRODUCT A B
            ' CONNECTION cs KEEPVIEWS C" puts A, B and C in ProductList and cs in
            ' ConnectionString, because CONNECTION and KEEPVIEWS leave the current list
            ' unchanged.
            For Each item In cmdLineArgs
                ' Items after END are ignored.
                If item.ToUpper = EndCommand Then
                    Exit For
                End If
                ProcessItem(item)
            Next
            ' Only the target list is reset, so a second call starts with no current list. A
            ' pending CONNECTION flag is kept.
            m_lstCurrent = Nothing

        End Sub

        Private Sub ProcessItem(ByVal item As String)

            Select Case UCase(item)
                Case Beta
                    m_lstCurrent = m_lstBetaSchema
                Case Product
                    m_lstCurrent = m_lstProduct
                Case Connection
                    m_nextIsConnectionString = True
                Case RowVersionAsCopy
                    ' After this switch, plain items have no list to go to until BETASCHEMA or
                    ' PRODUCT appears again.
                    m_lstCurrent = Nothing
                    ' This is a Shared setting, so it affects every later field creation in
                    ' the process.
                    VersionStamp.FieldCreationSettingCopyOnly = True
                Case KeepViews
                    m_keepExistingViews = True
                Case Else
                    ' Only the one item right after CONNECTION is taken as the connection
                    ' string.
                    If m_nextIsConnectionString Then
                        ConnectionString = item
                        m_nextIsConnectionString = False
                    ElseIf Not m_lstCurrent Is Nothing Then
                        ' Duplicates are not checked, so a repeated item is added twice.
                        m_lstCurrent.Add(item)
                    Else
                        ' An item with no target is reported and skipped, and processing
                        ' continues with the next item.
                        MsgBox("Invalid Command Line Prompt.", MsgBoxStyle.Critical)
                    End If
            End Select

        End Sub

        Public Property ConnectionString() As String
            Get
                Return Me.m_conStringPassededIn
            End Get
            Set(ByVal value As String)
                Me.m_conStringPassededIn = value
            End Set
        End Property


        Public ReadOnly Property BetaSchemaList() As List(Of String)
            Get
                Return Me.m_lstBetaSchema
            End Get
        End Property

        Public ReadOnly Property ProductList() As List(Of String)
            Get
                Return Me.m_lstProduct
            End Get
        End Property

        Public ReadOnly Property KeepExistingViews() As Boolean
            Get
                Return DBCreator.m_keepExistingViews
            End Get
        End Property
    End Class

End Class
