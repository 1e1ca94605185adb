Option Strict On
Option Explicit On
Imports System.Data
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command
''' <summary>
''' Brings a database table up to the column set of a DataTable by adding columns only. Nothing is
''' removed or altered.
''' </summary>
Public Class AddColumnsIfMissing
    Inherits DAODataCommand.BaseCommandManager

    Private m_cmdGetColumnsFromTable As GetColumnsFromTable
    Private m_cmdAddMissingColumn As AddMissingColumn


    ''' <summary>
    '''   Initializes a new instance of the <see cref="AddColumnsIfMissing" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AddColumnsIfMissing" /> class.
    ''' </summary>
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AddColumnsIfMissing" /> class.
    ''' </summary>
    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)

        InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)

        InitProperties()
    End Sub

    Private Sub InitProperties()
        ' Both sub-commands are built from this command's arguments. AfterConnectionSet passes a
        ' later connection change on to them.
        m_cmdGetColumnsFromTable = New GetColumnsFromTable(Me.BaseDataCommandArgs)
        m_cmdAddMissingColumn = New AddMissingColumn(Me.BaseDataCommandArgs)
    End Sub

    Protected Overrides Sub AfterConnectionSet()
        m_cmdGetColumnsFromTable.ConnectionManager = ConnectionManager
        m_cmdAddMissingColumn.ConnectionManager = ConnectionManager
    End Sub

    Protected Overrides Sub DoDispose()
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdGetColumnsFromTable)
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdAddMissingColumn)
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Load the table schema from the database and add every column
    '''  of dtCreate that the database table does not have.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub AddColumns(ByVal dtCreate As DataTable)
        Dim dtGet As DataTable

        ' The live schema is read first, so only columns that the database lacks are added.
        dtGet = m_cmdGetColumnsFromTable.GetColumns(dtCreate.TableName)
        For Each dcol As DataColumn In dtCreate.Columns
            If (Not dtGet.Columns.Contains(dcol.ColumnName)) Then
                ' Each column is added by its own ALTER TABLE. If one fails, the exception stops
                ' the loop and the columns already added remain.
                m_cmdAddMissingColumn.AddColumn(dtCreate.TableName, dcol)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compares two in-memory tables without reading the database, so dtAddTo must already match
    ''' the database. dtAddTo itself is not changed.
    ''' </summary>
    Public Sub AddColumns(dtAddTo As DataTable, dtMatchFrom As DataTable)
        For Each dcol As DataColumn In dtMatchFrom.Columns
            If (Not dtAddTo.Columns.Contains(dcol.ColumnName)) Then
                m_cmdAddMissingColumn.AddColumn(dtAddTo.TableName, dcol)
            End If
        Next
    End Sub

End Class
End Namespace
