Option Strict Off
Imports Unique.CUtil.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc

''' <summary>
''' Keeps its own copy of the type and connection string it was built with, next to the base
''' class state.
''' </summary>
Public Class DBCon
    Inherits DBConnection

    Private m_dbType As DBConnection.EnumDBType
    Private m_dbConStr As String

    Public Sub New(ByVal dbType As EnumDBType, ByVal dbConStr As String)
        MyBase.New(dbType, dbConStr)
        Me.m_dbType = dbType
        Me.m_dbConStr = dbConStr
    End Sub

    ''' <summary>
    ''' Builds a command-builder adapter from initialSelectCommand, then saves the edits held in
    ''' dsChangedData through it. Returns True only when at least one row was written. Errors
    ''' thrown by the update are not caught here and reach the caller.
    ''' </summary>
    Public Function UpdateData(ByVal initialSelectCommand As IDbCommand, ByVal dsChangedData As DataSet) As Boolean
        ' ThisDataset must be set after the command-builder call below, because that call
        ' replaces the stored dataset with its own filled copy. Update would then write the
        ' wrong dataset.
        Dim dsCommands As DataSet
        Dim rowsUpdated As Integer

        'get a dataset just to get the CommandBuilder command updates working
        dsCommands = NewDatasetWithCommandBuilder(initialSelectCommand, "[", "]", "NewDataset")
        'the next step sets the property that UpdateThisDataset will use to update the database
        ThisDataset = dsChangedData
        'UpdateThisDataset will save the changes to the database
        rowsUpdated = UpdateThisDataset()
        'the comparison to zero below is quite liberal.  Success insures that rowsUpdated is also
        'not-negative.  All negativity returns an error...
        If rowsUpdated > 0 Then
            'THis test determines if any data actually changed in the table
            If dsChangedData.Tables.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            'all operations here will result to an error...  It would be fatal to want to determine
            'the cause of the error - probably there were multiple causes, including in some cases foreign key violations or 
            'bad communications with the database, etc..    
            'throwing an error message will in this case be of no use to the application (just leads to a goose chase to nowhere)
            'also - why throw an exception just to get out of here and handle the exception?
            Return False
        End If
    End Function

    Public Function GetDataSet(ByVal command As IDbCommand) As DataSet
        Dim ds As New DataSet
        Dim adapt As IDbDataAdapter
        ' The command is rebound to this object's connection. Fill opens a closed connection
        ' and closes it again afterwards.
        command.Connection = Me.Connection
        adapt = NewAdapter()
        adapt.SelectCommand = command
        adapt.Fill(ds)
        Return ds
    End Function

End Class
