Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql
Imports Unique.CoreBase.Root.DAOCore.DDL.Command
Imports System.Reflection
Imports Unique.Utilities.ConvHelper
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports System.Runtime
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.DataBase.meta

Namespace Root.DAOCore.DDL
    ''' <summary>
    ''' Creates a table from a DataTable schema, or adds the missing columns when the table already
    ''' exists; rows already in the table are left untouched.
    ''' </summary>
    Public Class TableCreation
        Inherits BaseCommandManager

        Private m_cmdCreateTable As CreateTable
        Private m_cmdTableExists As TableExists
        Private m_cmdAddColumnsIfMissing As AddColumnsIfMissing

        Public Sub New()
            InitProperties()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.new(cnx)
            InitProperties()
        End Sub
        Public Sub New(ByVal manager As IDAOManager)
            MyBase.new(manager)
            InitProperties()
        End Sub


        ''' <summary>
        ''' All three commands share this manager's BaseDataCommandArgs, so every constructor must
        ''' call this after the base constructor has run.
        ''' </summary>
        Private Sub InitProperties()
            m_cmdTableExists = New TableExists(BaseDataCommandArgs)
            m_cmdCreateTable = New CreateTable(BaseDataCommandArgs)
            m_cmdAddColumnsIfMissing = New AddColumnsIfMissing(BaseDataCommandArgs)
        End Sub

        ''' <summary>
        ''' Each child command holds its own connection reference, so it must be passed down
        ''' whenever the base class sets a new one. A command added in InitProperties also needs a
        ''' line here and in DoDispose.
        ''' </summary>
        Protected Overrides Sub AfterConnectionSet()
            m_cmdTableExists.ConnectionManager = ConnectionManager
            m_cmdCreateTable.ConnectionManager = ConnectionManager
            m_cmdAddColumnsIfMissing.ConnectionManager = ConnectionManager
        End Sub

        ''' <summary>
        ''' Fields are cleared after disposal, so a later call throws a null reference instead of
        ''' running on a disposed command.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdTableExists)
            m_cmdTableExists = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdCreateTable)
            m_cmdCreateTable = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdAddColumnsIfMissing)
            m_cmdAddColumnsIfMissing = Nothing
        End Sub

        ''' <summary>
        ''' dtCreate.TableName must be set; it is the only key used to choose between create and add
        ''' columns.
        ''' </summary>
        Public Sub CreateTableIfMissing(ByVal dtCreate As DataTable)
            If m_cmdTableExists.Exists(dtCreate.TableName) Then
                'the main concern here is to migrate schema, we do not touch data in this step. 
                'Therefore, add columns that are missingISSUE#456 
                m_cmdAddColumnsIfMissing.AddColumns(dtCreate)
            Else
                m_cmdCreateTable.Create(dtCreate)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Brings a table's constraints and indexes in line with the schema: drops extras, moves
    ''' constraints to a file group, and adds missing unique and foreign keys.
    ''' </summary>
    Public Class TableConstraintCreation
        Inherits BaseCommandManager

        Private m_cmdLoadExistingConstraints As LoadExistingConstraints
        Private m_cmdDeleteConstraintOrIndex As DeleteConstraintOrIndex
        Private m_cmdDeleteAllForeignKeysReferringToTable As DeleteAllForeignKeysReferringToTable
        Private m_cmdAddUniqueConstraint As AddUniqueConstraint
        Private m_cmdAddForeignConstraint As AddForeignConstraint
        Private m_cmdLoadAllExistingViews As LoadExistingViews
        Private m_cmdDeleteView As DeleteView

        Public Sub New()
            InitProperties()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.new(cnx)
            InitProperties()
        End Sub
        Public Sub New(ByVal manager As IDAOManager)
            MyBase.new(manager)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            m_cmdLoadExistingConstraints = New LoadExistingConstraints(BaseDataCommandArgs)
            m_cmdDeleteConstraintOrIndex = New DeleteConstraintOrIndex(BaseDataCommandArgs)
            m_cmdDeleteAllForeignKeysReferringToTable = New DeleteAllForeignKeysReferringToTable(BaseDataCommandArgs)
            m_cmdAddUniqueConstraint = New AddUniqueConstraint(BaseDataCommandArgs)
            m_cmdAddForeignConstraint = New AddForeignConstraint(BaseDataCommandArgs)
            m_cmdLoadAllExistingViews = New LoadExistingViews(BaseDataCommandArgs)
            m_cmdDeleteView = New DeleteView(BaseDataCommandArgs)
        End Sub

        Protected Overrides Sub AfterConnectionSet()
            m_cmdLoadExistingConstraints.ConnectionManager = ConnectionManager
            m_cmdDeleteConstraintOrIndex.ConnectionManager = ConnectionManager
            m_cmdDeleteAllForeignKeysReferringToTable.ConnectionManager = ConnectionManager
            m_cmdAddUniqueConstraint.ConnectionManager = ConnectionManager
            m_cmdAddForeignConstraint.ConnectionManager = ConnectionManager
            m_cmdLoadAllExistingViews.ConnectionManager = ConnectionManager
            m_cmdDeleteView.ConnectionManager = ConnectionManager
        End Sub
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdLoadExistingConstraints)
            m_cmdLoadExistingConstraints = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdDeleteConstraintOrIndex)
            m_cmdDeleteConstraintOrIndex = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdDeleteAllForeignKeysReferringToTable)
            m_cmdDeleteAllForeignKeysReferringToTable = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdAddUniqueConstraint)
            m_cmdAddUniqueConstraint = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdAddForeignConstraint)
            m_cmdAddForeignConstraint = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdLoadAllExistingViews)
            m_cmdLoadAllExistingViews = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdDeleteView)
            m_cmdDeleteView = Nothing
        End Sub

        ''' <summary>
        ''' Drops each constraint or index of dtCreate's table whose name is not a key in
        ''' hstCnsSchema. rebuiltForeignKeys is only ever set to True, once foreign keys referring
        ''' to the table were dropped, so the caller knows to add them back.
        ''' </summary>
        Public Sub DeleteObjectsNotInSchema(ByVal hstCnsSchema As Hashtable, ByVal dtCreate As DataTable, Optional ByRef rebuiltForeignKeys As Boolean = False)
            Dim rebuilt As Boolean = False
            Dim extras As List(Of ConstraintAndIndexInfo) = m_cmdLoadExistingConstraints.Load(dtCreate.TableName)
            ' Views are loaded once, before the loop; a view deleted below stays in this list.
            Dim listOfViewsExists = m_cmdLoadAllExistingViews.Load(False, True)
            If extras.Count >= 1 Then
                'skip the loop for optimization
                'this effects only primary keys, indexes are deleted together with constraint
                '2nd round (after rebuild of all foreign keys), we may delete constraints and index if exists.
                For Each inx As ConstraintAndIndexInfo In extras
                    ' Hashtable string keys compare case-sensitively, so schema names must match
                    ' the database names exactly.
                    If Not hstCnsSchema.Contains(inx.Name) Then
                        'The constraint is now a PrimaryKeyConstraint... (Really?)
                        'but it may have been some other constraint, when created it originally.
                        'There is a chance, that FK cns has the same name, in such case we will wrongly delete it.
                        'Check if it is an index of unique constraints.
                        Dim ukName As String = "UK" & Mid(inx.Name, 3)
                        ' A unique constraint in the schema that does not allow a primary key
                        ' keeps its index. TryBoolean is given True as the fallback for the flag.
                        ' When ukName is a key in hstCnsSchema, dtCreate must hold a constraint of
                        ' that name.
                        If hstCnsSchema.Contains(ukName) AndAlso
                           Not TryBoolean(dtCreate.Constraints(ukName).ExtendedProperties(EnumIndexExtendedProperties.AllowPrimaryKey.ToString), True) Then
                            'skip processing
                            Continue For
                        End If

                        Try
                            ' The first three characters are dropped, for example "PK_Order" gives
                            ' "Order".
                            Dim tableNameInConstraintName As String = inx.Name.Substring(3)
                            'only delete views if there is a schema bound view. this should not detlete other non schema bound views
                            Dim dependantView As DBView = listOfViewsExists.Find(Function(vw) vw.Name.Contains(tableNameInConstraintName))
                            If dependantView IsNot Nothing Then
                                m_cmdDeleteView.Delete(dependantView.Name)
                            End If
                            m_cmdDeleteConstraintOrIndex.Delete(inx.Name, inx.TableName, inx.IndexType.ToString)


                        Catch ex As Exception
                            ' Foreign keys are dropped at most once per call; any failure after
                            ' that is raised instead of retried.
                            If rebuilt Then
                                'cannot fix it, raise error
                                Throw New ApplicationException("Failed to delete extra index, " & inx.Name, ex)
                            End If
                            'delete all foreign keys that refer to the table to make it possible to delete the constraint/Index
                            m_cmdDeleteAllForeignKeysReferringToTable.Delete(inx.TableName)
                            'ready to remove index for multi columns, needs to rebuild all foreign keys. but, it works
                            rebuilt = True
                            If Not rebuiltForeignKeys Then
                                rebuiltForeignKeys = True
                            End If
                            'try again to delete constraint or index.
                            m_cmdDeleteConstraintOrIndex.Delete(inx.Name, inx.TableName, inx.IndexType.ToString)
                        End Try

                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Drops and re-adds cns when its database copy is in a file group other than FileGroup,
        ''' and adds it when it is missing. cns is passed on as a UniqueConstraint, so any other
        ''' constraint type fails the conversion. rebuiltForeignKeys is set to True once the foreign keys
        ''' referring to the table were dropped, so the caller adds them back.
        ''' </summary>
        Public Sub RecreateConstraintIfInWrongFileGroup(ByVal cns As Constraint, ByVal FileGroup As String, Optional ByRef rebuiltForeignKeys As Boolean = False)
            Try
                ' "Constraint1" is the default name ADO.NET gives an unnamed constraint, and it
                ' would not match a name in the database.
                Debug.Assert(cns.ConstraintName <> "Constraint1")

                Dim exists As List(Of ConstraintAndIndexInfo) = m_cmdLoadExistingConstraints.Load(cns.Table.TableName)
                If exists IsNot Nothing Then
                    Dim InDB = exists.Find(Function(inx) inx.Name = cns.ConstraintName)
                    If InDB IsNot Nothing Then
                        If InDB.FileGroupName <> FileGroup Then
                            'delete it and add it again, into millenium 
                            'delete all foreign keys that refer to the table to make it possible to delete the constraint/Index
                            m_cmdDeleteAllForeignKeysReferringToTable.Delete(cns.Table.TableName)
                            rebuiltForeignKeys = True
                            m_cmdDeleteConstraintOrIndex.Delete(InDB.Name, InDB.TableName, InDB.IndexType.ToString)
                            AddMissingUniqueConstraintToSource(cns, FileGroup)
                        End If
                    Else
                        'add it
                        AddMissingUniqueConstraintToSource(cns, FileGroup)
                    End If
                Else
                    AddMissingUniqueConstraintToSource(cns, FileGroup)
                End If
            Catch ex As Exception
                ' Any failure, including one from the drops, is wrapped so the message names the
                ' constraint.
                Throw New DataException("Failed to recreate and move constraint: " & cns.ConstraintName, ex)
            End Try

        End Sub
        ''' <summary>
        ''' Adds a unique or primary key constraint using options from ExtendedProperties. When an
        ''' option is absent: index and primary key are allowed, cluster type is 0, and no file
        ''' group is set.
        ''' </summary>
        Public Sub AddMissingUniqueConstraintToSource(ByVal cnsUnique As UniqueConstraint, ByVal DefaultFileGroup As String)
            Dim AllowIndex As Boolean = True
            If cnsUnique.ExtendedProperties.Contains(EnumIndexExtendedProperties.AllowIndex.ToString) Then
                AllowIndex = cnsUnique.ExtendedProperties(EnumIndexExtendedProperties.AllowIndex.ToString)
            End If
            Dim AllowPrimaryKey As Boolean = True
            If cnsUnique.ExtendedProperties.Contains(EnumIndexExtendedProperties.AllowPrimaryKey.ToString) Then
                AllowPrimaryKey = cnsUnique.ExtendedProperties(EnumIndexExtendedProperties.AllowPrimaryKey.ToString)
            End If
            Dim ClusterType As ClusterType = 0
            If cnsUnique.ExtendedProperties.Contains(EnumIndexExtendedProperties.ClusterType.ToString) Then
                ClusterType = DirectCast(cnsUnique.ExtendedProperties(EnumIndexExtendedProperties.ClusterType.ToString), ADOMod.ClusterType)
            End If
            Dim FileGroup As String = String.Empty
            If cnsUnique.ExtendedProperties.Contains(EnumIndexExtendedProperties.FileGroupName.ToString) Then
                FileGroup = DirectCast(cnsUnique.ExtendedProperties(EnumIndexExtendedProperties.FileGroupName.ToString), String)
            Else
                If AllowIndex Then ' Primary keys must be on filegroup "PRI"
                    If AllowPrimaryKey AndAlso cnsUnique.IsPrimaryKey Then
                        ' Clustered primary keys and all other constraints get an empty file
                        ' group; only a non-clustered primary key takes DefaultFileGroup.
                        If ClusterType = ADOMod.ClusterType.Clustered OrElse
                            ClusterType = ADOMod.ClusterType.ClusteredIfPKAllowsIt Then
                        Else
                            FileGroup = DefaultFileGroup
                        End If
                    End If
                End If
            End If
            m_cmdAddUniqueConstraint.Add(cnsUnique, AllowIndex, AllowPrimaryKey, ClusterType, FileGroup)
        End Sub
        ''' <summary>
        ''' Tries the foreign key with False, and only if that fails with True. The result of the
        ''' last attempt is returned.
        ''' </summary>
        Public Function AddMissingForeignConstraintToSource(ByVal cnsForeign As ForeignKeyConstraint) As Boolean
            'We need to add missing foreign keys, that may be missing because the primary key was missing
            'the same issue as Throws exception: The specified table does not have a primary key or a candidate for a primary key.
            'Once
            If m_cmdAddForeignConstraint.Add(cnsForeign, False) Then
                Return True
            Else
                Return m_cmdAddForeignConstraint.Add(cnsForeign, True)
            End If

        End Function

    End Class

    Public Class ViewCreation
        Inherits BaseCommandManager

        Private m_cmdLoadExistingViews As LoadExistingViews
        Private m_cmdDeleteView As DeleteView
        Private m_cmdViewExists As ViewExists
        Private m_cmdAlterView As AlterView
        Private m_cmdCreateView As CreateView


        Public Sub New()
            InitProperties()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.new(cnx)
            InitProperties()
        End Sub
        Public Sub New(ByVal manager As IDAOManager)
            MyBase.new(manager)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            m_cmdLoadExistingViews = New LoadExistingViews(BaseDataCommandArgs)
            m_cmdDeleteView = New DeleteView(BaseDataCommandArgs)
            m_cmdViewExists = New ViewExists(BaseDataCommandArgs)
            m_cmdAlterView = New AlterView(BaseDataCommandArgs)
            m_cmdCreateView = New CreateView(BaseDataCommandArgs)
        End Sub

        Protected Overrides Sub AfterConnectionSet()
            m_cmdLoadExistingViews.ConnectionManager = ConnectionManager
            m_cmdDeleteView.ConnectionManager = ConnectionManager
            m_cmdViewExists.ConnectionManager = ConnectionManager
            m_cmdAlterView.ConnectionManager = ConnectionManager
            m_cmdCreateView.ConnectionManager = ConnectionManager
        End Sub
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdLoadExistingViews)
            m_cmdLoadExistingViews = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdDeleteView)
            m_cmdDeleteView = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdViewExists)
            m_cmdViewExists = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdAlterView)
            m_cmdAlterView = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdCreateView)
            m_cmdCreateView = Nothing
        End Sub

        Public Sub DeleteAllViews(Optional ByVal DeleteSchemaBoundViews As Boolean = False)
            'delete not schema bound views first
            Dim listOfViewsToDelete As List(Of DBView) = m_cmdLoadExistingViews.Load(DeleteSchemaBoundViews, False)
            For Each vw As DBView In listOfViewsToDelete
                m_cmdDeleteView.Delete(vw.Name)
            Next
        End Sub
        Public Function CreateView(ByVal viewName As String, ByVal viewText As String) As String
            Try
                If Not m_cmdViewExists.Exists(viewName) Then
                    m_cmdCreateView.Create(viewName, viewText, False)
                Else
                    m_cmdAlterView.Alter(viewName, viewText, False)
                End If

                Return String.Empty
            Catch ex As DataException
                Return ex.Message & vbNewLine & ex.InnerException.ToString
            End Try
        End Function

    End Class

End Namespace
