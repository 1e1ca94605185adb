' Holds the DAO manager and the connection manager that a command runs against, both taken from an
' ArgsBaseDataCommand. Every constructor funnels into InitProperties, and the parameterless one
' uses the default manager. CreateBuilder prefers the connection manager and falls back to the DAO
' manager. Setting ConnectionManager later calls the AfterConnectionSet hook so subclasses can
' relink their command.
Imports System.Data.Common
Imports Unique.CoreBase.DAO


Namespace Root.DAOCore.DAODataCommand
    Public MustInherit Class BaseCommandManager
        Inherits Utilities.BaseClass.DisposableBase

        Private m_baseCommandArgs As ArgsBaseDataCommand
        Private m_daoManager As IDAOManager
        Private m_connectionManager As IConnectionManager
        Protected MustOverride Sub AfterConnectionSet()

        Public Sub New()
            InitProperties(ArgsBaseDataCommand.NewWithDefaultManager())
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            InitProperties(e)
        End Sub

        Public Sub New(manager As IDAOManager)
            InitProperties(New ArgsBaseDataCommand() With {.DAOManager = manager})
        End Sub

        Public Sub New(cnx As IConnectionManager)
            InitProperties(New ArgsBaseDataCommand() With {.Connection = cnx})
        End Sub

        Private Sub InitProperties(ByVal e As ArgsBaseDataCommand)
            ' The hook runs before any field is assigned, so overrides see DAOManager and
            ' ConnectionManager as Nothing.
            BeforeInitProperties()
            m_baseCommandArgs = e
            m_daoManager = e.DAOManager
            m_connectionManager = e.Connection
        End Sub
        Protected Overridable Sub BeforeInitProperties()
        End Sub

        Public ReadOnly Property BaseDataCommandArgs() As ArgsBaseDataCommand
            Get
                Return m_baseCommandArgs
            End Get
        End Property

        Public ReadOnly Property DAOManager() As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        Public Property ConnectionManager() As IConnectionManager
            Get
                Return m_connectionManager
            End Get
            Set(value As IConnectionManager)
                ' Only the connection manager can change after construction; DAOManager keeps its
                ' original value.
                m_connectionManager = value
                AfterConnectionSet()
            End Set
        End Property

        Protected Function CreateBuilder() As ICommandBuilder
            If Me.ConnectionManager IsNot Nothing Then
                Return Me.ConnectionManager.CreateCommandBuilder()
            Else
                Return Me.DAOManager.CreateCommandBuilder()
            End If
        End Function
    End Class
End Namespace
