' Removes column-related constraints by combining two smaller DDL commands: one looks up
' constraint names and the other drops them. Each class builds its sub-commands from the same
' BaseDataCommandArgs in InitProperties. AfterConnectionSet hands each sub-command the current
' connection manager so lookups and drops share one connection, and DoDispose disposes them. One
' class drops every foreign key on a table whose column matches; the other drops the default-value
' constraint of a single column.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command

  Public Class DeleteAllForeignKeysReferringToColumn

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    ''' <summary>
    ''' Lists the foreign keys defined on a table; Delete filters that list by column.
    ''' </summary>
    Private m_cmdLoadForeignKeys As Unique.CoreBase.Root.DAOCore.DDL.Command.LoadForeignKeysOnTable
    ''' <summary>
    ''' Issues the drop for each matching key, given its name, table and type text.
    ''' </summary>
    Private m_cmdDeleteConstraint As Unique.CoreBase.Root.DAOCore.DDL.Command.DeleteConstraintOrIndex

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      m_cmdLoadForeignKeys = New Unique.CoreBase.Root.DAOCore.DDL.Command.LoadForeignKeysOnTable(BaseDataCommandArgs)
      m_cmdDeleteConstraint = New Unique.CoreBase.Root.DAOCore.DDL.Command.DeleteConstraintOrIndex(BaseDataCommandArgs)
    End Sub
    Protected Overrides Sub AfterConnectionSet()
      m_cmdLoadForeignKeys.ConnectionManager = ConnectionManager
      m_cmdDeleteConstraint.ConnectionManager = ConnectionManager
    End Sub
    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(m_cmdLoadForeignKeys)
      m_cmdLoadForeignKeys = Nothing
      ObjectHelper.DisposeExistingObject(m_cmdDeleteConstraint)
      m_cmdDeleteConstraint = Nothing
    End Sub

    ''' <summary>
    ''' Drops every foreign key on the table whose Column equals columnName, one drop per key; a
    ''' Nothing list from the loader means nothing is dropped.
    ''' </summary>
    Public Sub Delete(ByVal tablename As String, _
                            ByVal columnName As String)

      Dim fkList As List(Of ForeignKeyInfo)
      fkList = m_cmdLoadForeignKeys.Load(tablename)
      If (Not (fkList Is Nothing)) Then
        For Each fk As ForeignKeyInfo In fkList
          ' The drop uses the table name stored in the loaded key info, not the tablename
          ' argument, together with the key's type as enum name text.
          If (fk.Column = columnName) Then
            ' Delete this constraint
            m_cmdDeleteConstraint.Delete(fk.Name, fk.TableName, fk.IndexType.ToString)
          End If
        Next
      Else

      End If

    End Sub

  End Class

  Public Class DeleteDefaultValueConstraint

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    ''' <summary>
    ''' Looks up the default constraint name for a table column; Delete treats an empty result as no
    ''' constraint.
    ''' </summary>
    Private m_cmdLoadDefaultConstraint As Unique.CoreBase.Root.DAOCore.DDL.Command.LoadDefaultConstraintName
    Private m_cmdDeleteConstraint As Unique.CoreBase.Root.DAOCore.DDL.Command.DeleteConstraintOrIndex

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      m_cmdLoadDefaultConstraint = New Unique.CoreBase.Root.DAOCore.DDL.Command.LoadDefaultConstraintName(BaseDataCommandArgs)
      m_cmdDeleteConstraint = New Unique.CoreBase.Root.DAOCore.DDL.Command.DeleteConstraintOrIndex(BaseDataCommandArgs)
    End Sub
    Protected Overrides Sub AfterConnectionSet()
      m_cmdLoadDefaultConstraint.ConnectionManager = ConnectionManager
      m_cmdDeleteConstraint.ConnectionManager = ConnectionManager
    End Sub
    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(m_cmdLoadDefaultConstraint)
      m_cmdLoadDefaultConstraint = Nothing
      ObjectHelper.DisposeExistingObject(m_cmdDeleteConstraint)
      m_cmdDeleteConstraint = Nothing
    End Sub

    Public Sub Delete(ByVal tableName As String,
                      ByVal columnName As String)

      Dim constraintName As String

      ' In Visual Basic a Nothing string compares equal to String.Empty, so both a missing and an
      ' empty name skip the drop.
      constraintName = m_cmdLoadDefaultConstraint.Load(tableName, columnName)
      If (constraintName <> String.Empty) Then
        ' The info object only carries the name, the table and the Constraint type into the same
        ' drop call used for foreign keys.
        Dim ui As New Root.DAOCore.DDL.Component.ConstraintAndIndexInfo
        ui.Name = constraintName
        ui.TableName = tableName
        ui.IndexType = ConstraintAndIndexInfo.EnumIndexType.Constraint

        Me.m_cmdDeleteConstraint.Delete(ui.Name, ui.TableName, ui.IndexType.ToString)
      End If

    End Sub

  End Class
End Namespace
