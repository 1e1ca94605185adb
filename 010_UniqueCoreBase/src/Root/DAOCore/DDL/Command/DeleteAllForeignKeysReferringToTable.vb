' Drops every foreign key that LoadForeignKeysOnTable reports for a table, one DROP CONSTRAINT per
' key. The loader and the deleter are sub-commands created from this command's arguments. They
' receive its connection through AfterConnectionSet and are disposed with it. Keys are dropped in
' list order, and a failure on one key stops the loop with the keys before it already dropped.
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
Public Class DeleteAllForeignKeysReferringToTable
    Inherits DAODataCommand.BaseCommandManager

    Private m_cmdLoadForeignKeys As LoadForeignKeysOnTable
    Private m_cmdDeleteConstraint As DeleteConstraintOrIndex

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)

        InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)

        InitProperties()
    End Sub


    Private Sub InitProperties()
        m_cmdLoadForeignKeys = New LoadForeignKeysOnTable(Me.BaseDataCommandArgs)
        m_cmdDeleteConstraint = New DeleteConstraintOrIndex(Me.BaseDataCommandArgs)
    End Sub

    Protected Overrides Sub AfterConnectionSet()
        ' This command forwards the connection, so both sub-commands run on its connection.
        m_cmdLoadForeignKeys.ConnectionManager = Me.ConnectionManager
        m_cmdDeleteConstraint.ConnectionManager = Me.ConnectionManager
    End Sub

    Protected Overrides Sub DoDispose()
        ObjectHelper.DisposeExistingObject(m_cmdLoadForeignKeys)
        ' References are cleared after disposal so this instance no longer holds the disposed
        ' sub-commands.
        m_cmdLoadForeignKeys = Nothing
        ObjectHelper.DisposeExistingObject(m_cmdDeleteConstraint)
        m_cmdDeleteConstraint = Nothing
    End Sub


    Public Sub Delete(tablename As String)
        Dim fkList As List(Of ForeignKeyInfo)

        ' A Nothing list means there is nothing to drop, and the method returns without running
        ' any statement.
        fkList = m_cmdLoadForeignKeys.Load(tablename)
        If (Not fkList Is Nothing) Then

            For Each fkInfo As ForeignKeyInfo In fkList
                ' IndexType.ToString() must produce one of the type words DeleteConstraintOrIndex
                ' accepts, such as "Foreign_Key"; any other word makes it throw a UniqueException
                ' before SQL runs for that key.
                m_cmdDeleteConstraint.Delete(fkInfo.Name, fkInfo.TableName, fkInfo.IndexType.ToString())
            Next

        Else

            Return
        End If
    End Sub
End Class
End Namespace
