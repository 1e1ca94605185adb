' Drops all computed columns of a table. GetComuptedColumnsOnTable lists their names and
' DeleteColumn drops them one at a time. Both sub-commands are built from this command's
' arguments, follow its connection through AfterConnectionSet and are disposed with it. A failing
' drop stops the loop, and the columns handled before it stay removed.
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
Public Class DeleteComputedColumnsOnTable
    Inherits DAODataCommand.BaseCommandManager

    Private m_cmdGetComputedColumnNames As GetComuptedColumnsOnTable
    Private m_cmdDeleteColumn As DeleteColumn


    ''' <summary>
    '''   Initializes a new instance of the <see cref="DeleteComputedColumnsOnTable" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="DeleteComputedColumnsOnTable" /> class.
    ''' </summary>
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="DeleteComputedColumnsOnTable" /> class.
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
        m_cmdGetComputedColumnNames = New GetComuptedColumnsOnTable(Me.BaseDataCommandArgs)
        m_cmdDeleteColumn = New DeleteColumn(Me.BaseDataCommandArgs)
    End Sub

    Protected Overrides Sub AfterConnectionSet()
        m_cmdGetComputedColumnNames.ConnectionManager = ConnectionManager
        m_cmdDeleteColumn.ConnectionManager = ConnectionManager
    End Sub

    Protected Overrides Sub DoDispose()
        ObjectHelper.DisposeExistingObject(m_cmdGetComputedColumnNames)
        ObjectHelper.DisposeExistingObject(m_cmdDeleteColumn)
    End Sub

    Public Sub Delete(tableName As String)
        Dim namesList As List(Of String)
        Dim fldUtility = New NameUtilities()

        ' The adjusted name is used both for the OBJECT_ID lookup and for each DROP COLUMN
        ' statement.
        tableName = fldUtility.AddBracketsIfNameContainsSpaces(tableName)
        namesList = m_cmdGetComputedColumnNames.GetColumnNames(tableName)

        ' GetColumnNames returns an empty list rather than Nothing when it finds no rows, so a
        ' table without computed columns runs no statements in the loop.
        If (Not namesList Is Nothing) Then

            For Each colName As String In namesList
                colName = fldUtility.AddBracketsIfNameContainsSpaces(colName)
                m_cmdDeleteColumn.Delete(tableName, colName)
            Next

        Else

            Return
        End If
    End Sub

End Class
End Namespace
