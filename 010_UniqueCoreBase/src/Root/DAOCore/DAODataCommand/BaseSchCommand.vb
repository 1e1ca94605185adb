' Gathers command bases tied to a data definition type S, whose instance supplies field and table
' names. BaseSchemaCommand adds an S instance to BaseCommand. ScalarLoaderByGUID narrows a GUID
' lookup to one selected expression and returns a single value. BaseInsertCommand builds an insert
' command for the S table directly on BaseCommandManager, outside the BaseCommand pipeline.
Imports Unique.Utilities
Imports Unique.CoreBase.DAO

Namespace Root.DAOCore.DAODataCommand


    ''' <summary>
    ''' Classe de commande de base sur la table associee
    ''' </summary>
    ''' <remarks>
    ''' #LNKD#BaseSchCommand
    ''' </remarks>

    Public MustInherit Class BaseSchemaCommand(Of S As {Utilities.IClsDataDefinition, New})
        Inherits BaseCommand

        ''' <summary>
        ''' Created in each constructor only after the base constructor returns, so overrides
        ''' running during base construction, such as InitProperties or an automatic InitCommand,
        ''' see Nothing here.
        ''' </summary>
        Private m_sch As S

        Public ReadOnly Property Sch() As S
            Get
                Return m_sch
            End Get
        End Property

        Public ReadOnly Property SchBase As IClsDataDefinition
            Get
                Return Me.Sch
            End Get
        End Property

        Public Sub New()
            Me.Initialize(BaseDataCommandArgs)
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.Initialize(BaseDataCommandArgs)
        End Sub

        Public Sub New(e As ArgsBaseDataCommand, info As ArgsBaseQueryInfo)
            MyBase.New(e, info)
            Me.Initialize(BaseDataCommandArgs)
        End Sub


        Public Sub New(manager As IDAOManager)
            MyBase.New(manager)
            Me.Initialize(BaseDataCommandArgs)
        End Sub


        Public Sub New(cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.Initialize(BaseDataCommandArgs)
        End Sub

        Private Sub Initialize(ByVal e As ArgsBaseDataCommand)
            m_sch = New S()
        End Sub


    End Class


    ''' <summary>
    ''' Abstract command to load a scalar information by GUID on a table
    ''' Sample for use this:
    ''' 
    ''' Public Class CmdRoleIDFromROLE_ID
    '''    Inherits ScalarLoaderByGUID(Of RoleSch)
    '''
    '''    Protected Overrides Function SelectClauseFieldList() As String
    '''       Return Me.Sch.RoleId.FieldName
    '''    End Function
    ''' End Class
    ''' </summary>
    ''' <typeparam name="S"></typeparam>
    Public MustInherit Class ScalarLoaderByGUID(Of S As {Utilities.IClsDataDefinition, New})
        Inherits DataLoaderByGUID(Of S)

        ''' <summary>
        ''' Inserted as raw SQL text right after SELECT, so it must already be a valid column
        ''' expression.
        ''' </summary>
        Protected MustOverride Function SelectClauseFieldList() As String

        Public Sub New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(cnx As IConnectionManager)
            MyBase.New(cnx)
        End Sub

        Public Sub New(manager As IDAOManager)
            MyBase.New(manager)
        End Sub

        Protected Overrides Sub AddSelectClause(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(Me.SelectClauseFieldList())
        End Sub

        ''' <summary>
        ''' Load data for a GUID
        ''' </summary>
        ''' <param name="recordGuid">GUID to load</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ExecuteScalar(recordGuid As Guid) As Object
            ' Writes to the parameter at position 0, so the built command must have the GUID as
            ' its first parameter; the same command is reused, and each call only swaps that
            ' value.
            Me.m_dbCommand.Parameters.Item(0).Value = recordGuid
            Return Me.DAOManager.ExecutionManager.ExecuteScalar(Me.m_dbCommand)
        End Function


    End Class

    Public MustInherit Class BaseInsertCommand(Of S As {Utilities.IClsDataDefinition, New})
        Inherits BaseCommandManager

        Private m_sch As S
        ''' <summary>
        ''' Holds the command built by InitCommand; this class derives from BaseCommandManager, so
        ''' it keeps its own field rather than BaseCommand's property.
        ''' </summary>
        Protected m_dbCommand As System.Data.Common.DbCommand

        Protected MustOverride Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(cnx As IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(manager As IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Public ReadOnly Property Sch() As S
            Get
                Return m_sch
            End Get
        End Property

        ''' <summary>
        ''' S must exist before InitCommand because CreateInsertBuilder reads its table name. This
        ''' runs in every constructor, so ConfigureBuilder overrides execute before a derived
        ''' constructor body.
        ''' </summary>
        Private Sub InitProperties()
            m_sch = New S()
            Me.InitCommand()
        End Sub

        ''' <summary>
        ''' Same rebuild sequence as BaseCommand.InitCommand, but with an insert builder bound to
        ''' the S table.
        ''' </summary>
        Public Sub InitCommand()
            BeforeInitCommand()
            DisposeCommand()
            Dim builder As IInsertCommandBuilder = CreateInsertBuilder()
            ConfigureBuilder(builder)
            Me.m_dbCommand = CreateCommand(builder)
        End Sub

        Protected Overridable Sub BeforeInitCommand()
        End Sub

        Private Function CreateCommand(ByVal sqlBuilder As IInsertCommandBuilder) As System.Data.Common.DbCommand
            Return sqlBuilder.BuildDbCommand(True)
        End Function

        Protected Function CreateInsertBuilder() As IInsertCommandBuilder
            If Me.ConnectionManager IsNot Nothing Then
                Return Me.ConnectionManager.CreateInsertCommandBuilder(Me.Sch.TableOrViewName)
            Else
                Return Me.DAOManager.CreateInsertCommandBuilder(Me.Sch.TableOrViewName)
            End If
        End Function

        Protected Overloads Overrides Sub DoDispose()
            Me.DisposeCommand()
        End Sub


        Private Sub DisposeCommand()
            ObjectHelper.DisposeExistingObject(m_dbCommand)
        End Sub

        Protected Overrides Sub AfterConnectionSet()
            ' Unlike BaseCommand, clearing the connection manager leaves the command's current
            ' connection in place; only a non-Nothing manager relinks it.
            If Me.m_dbCommand IsNot Nothing AndAlso Me.ConnectionManager IsNot Nothing Then
                Me.ConnectionManager.LinkToCommand(Me.m_dbCommand)
            End If
        End Sub
    End Class

End Namespace
