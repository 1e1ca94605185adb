' Checks that one terminal's connections can be moved onto another terminal, and rewrites their
' TerminalGUID in the loaded table. The constructor reads both terminal GUIDs from the model
' state. DoMerge creates one connection shared through m_dataCmdArgs, runs the check, and disposes
' the connection in a Finally block even when the check throws. The check throws a UniqueException
' naming the first connection found on both terminals.
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Terminal
    ''' <summary>
    ''' Merges the terminals.
    ''' </summary>
    Public Class MergeTerminal

        ''' <summary>
        ''' Holds the connection for every loader; it is set only between InitDataCommandObjects and
        ''' DisposeDataCommandObjects.
        ''' </summary>
        Private m_dataCmdArgs As DAODataCommand.ArgsBaseDataCommand
        Private m_modelState As ModelState

        Private m_moveFromTerminalGuid As System.Guid
        Private m_moveToTerminalGuid As Guid

        Public Sub New(ByVal p_modelState As ModelState)
            m_modelState = p_modelState
            GetDataFromModelState()
        End Sub

        Private Sub GetDataFromModelState()
            ' "GUID" holds the terminal that is kept and "TerminalGUID" the terminal whose
            ' connections are moved. DirectCast expects boxed Guid values under these keys.
            m_moveToTerminalGuid = DirectCast(m_modelState.HashTable("GUID"), System.Guid)
            m_MoveFromTerminalGuid = DirectCast(m_modelState.HashTable("TerminalGUID"), System.Guid)
        End Sub

        Private Sub InitDataCommandObjects()
            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            m_dataCmdArgs = New DAODataCommand.ArgsBaseDataCommand
            ' The connection is created with OpenImplicitConnection, and no explicit open call
            ' follows.
            m_dataCmdArgs.Connection = daoManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenImplicitConnection)
        End Sub

        Private Sub DisposeDataCommandObjects()
            If Not m_dataCmdArgs Is Nothing Then
                ObjectHelper.DisposeExistingObject(m_dataCmdArgs.Connection)
                ' Clearing the field after disposal stops a later call from disposing the same
                ' connection again.
                m_dataCmdArgs = Nothing
            End If
        End Sub

        Private Property MoveFromTerminalGuid() As System.Guid
            Get
                Return Me.m_moveFromTerminalGuid
            End Get
            Set(ByVal value As System.Guid)
                m_moveFromTerminalGuid = value
            End Set
        End Property

        Private Property MoveToTerminalGuid() As Guid
            Get
                Return Me.m_moveToTerminalGuid
            End Get
            Set(ByVal value As System.Guid)
                m_moveToTerminalGuid = value
            End Set
        End Property

        ''' <summary>
        ''' Init must come first because every loader in the check is built from m_dataCmdArgs.
        ''' </summary>
        Public Sub DoMerge()
            Try
                InitDataCommandObjects()
                VerifyNoConnectionExistsInBothTerminals()
            Finally
                DisposeDataCommandObjects()
            End Try
        End Sub

        Private Sub VerifyNoConnectionExistsInBothTerminals()
            Dim connectionsInMoveToTerminal As List(Of System.Guid)
            Dim dt As System.Data.DataTable

            Using lc As New Helpers.DAOCore.Building.LoadConnectionGuidForTerminalConnectionByTerminalGuid(m_dataCmdArgs)
                ' These are the connection group GUIDs already attached to the target terminal.
                connectionsInMoveToTerminal = lc.LoadConnectionGuidList(MoveToTerminalGuid)
            End Using

            Dim sch As Schema.TerminalConnection

            Using ltc As New Helpers.DAOCore.Building.LoadTerminalConnectionByTerminalGuid(m_dataCmdArgs)
                sch = ltc.Sch
                dt = ltc.LoadTable(MoveFromTerminalGuid)
            End Using

            Dim connGroupOrdinal As Integer = dt.Columns.Item(sch.Fn(Schema.TerminalConnection.Fields.ConnectionGroupGUID, False)).Ordinal
            Dim termguidOrdinal As Integer = dt.Columns.Item(sch.Fn(Schema.TerminalConnection.Fields.TerminalGUID, False)).Ordinal

            ' Rows are retargeted one at a time, so when a conflict is found, earlier rows of dt
            ' have already been changed before the exception ends the loop.
            For Each row As System.Data.DataRow In dt.Rows
                Dim connGroupGuid As System.Guid = DirectCast(row(connGroupOrdinal), System.Guid)
                ' Example: if the source rows carry groups X and Y and the target already has Y,
                ' X's row is retargeted and Y causes the throw, with Y's name in the message.
                If connectionsInMoveToTerminal.Contains(connGroupGuid) Then
                    'get connection name from the database.  
                    Using lf As New Helpers.DAOCore.Connection.ConnectionNameFieldLoader(m_dataCmdArgs)
                        Dim connectionName As String = lf.LoadConnectionName(connGroupGuid)

                        ' The Using block disposes the name loader as the exception passes out of
                        ' it.
                        Throw New Unique.Utilities.UniqueException("The connection, " + connectionName _
                            + " already exists in both terminals.  Before these connections are merged, one of these connections must be deleted.")
                    End Using
                End If
                row(termguidOrdinal) = MoveToTerminalGuid
            Next

        End Sub

    End Class

End Namespace
