' Collects field and value pairs and turns them into one INSERT statement on an underlying command
' builder. Fields are queued and written out only when the SQL is built: first the column list in
' queue order, then a VALUES list of parameters in the same order. The underlying builder comes
' from the connection manager when one was given, otherwise from the DAO manager. Reset swaps in a
' fresh builder and an empty list, so one instance can build several inserts in turn.
Imports Unique.Utilities

Namespace Root.DAOCore

    Friend Class DAOInsertCommandBuilder
        Implements IInsertCommandBuilder

        Private m_cnx As BaseConnectionManager
        Private m_daoManager As IDAOManager
        Private m_sqlBuilder As ICommandBuilder
        Private m_tableName As String
        Private m_lstParams As List(Of Search.Item)
        ''' <summary>
        ''' Guards against writing the INSERT text twice into the same underlying builder. Only
        ''' Reset clears it.
        ''' </summary>
        Private m_isInsertBuilt As Boolean = False

        Friend Sub New(p_cnx As BaseConnectionManager, p_tableName As String)
            TableName = p_tableName

            m_cnx = p_cnx
            ' The DAO manager is taken from the connection manager, so both constructors end with
            ' m_daoManager set.
            m_daoManager = p_cnx.DAO
            Reset()
        End Sub

        Friend Sub New(p_daoHelper As BaseDAOManager, p_tableName As String)
            TableName = p_tableName
            m_daoManager = p_daoHelper
            m_cnx = Nothing

            Reset()
        End Sub

        Public Property TableName As String Implements IInsertCommandBuilder.TableName
            Get
                Return m_tableName
            End Get
            Set(value As String)
                m_tableName = value
            End Set
        End Property

        Public Function AddField(fieldName As String, value As Object, dataType As System.Data.DbType) As Integer Implements IInsertCommandBuilder.AddField
            m_lstParams.Add(New Search.Item(fieldName, "=", value, dataType, "", Search.SimpleSqlFunctionType.None))
            Return GetCurrentParamIndex()
        End Function

        Public Function AddField(fieldName As String, parameterName As String, value As Object, dataType As System.Data.DbType) As Integer Implements IInsertCommandBuilder.AddField
            m_lstParams.Add(New Search.Item(fieldName, "=", parameterName, value, dataType, "", Search.SimpleSqlFunctionType.None))
            Return GetCurrentParamIndex()

        End Function

        Public Function AddField(item As Search.Item) As Integer Implements IInsertCommandBuilder.AddField
            m_lstParams.Add(item)
            Return GetCurrentParamIndex()
        End Function

        Private Function GetCurrentParamIndex() As Integer
            ' Predicts the index the field's parameter will have in the built command, counting
            ' parameters already on the builder first and then queued fields. For example, with
            ' one parameter on the builder, adding fields A and then B returns 1 and then 2.
            Return m_sqlBuilder.ParameterCount + m_lstParams.Count - 1
        End Function

        Public Sub BuildInsertSQL() Implements IInsertCommandBuilder.BuildInsertSQL
            BuildInsertSQLInsertIntoColumnClause()
            BuildInsertSQLValuesClause()
        End Sub

        Private Sub BuildInsertSQLValuesClause()

            m_sqlBuilder.AddRawSQLText("VALUES")
            m_sqlBuilder.AddRawSQLText(" (")

            Dim paramAdded = False
            ' Values are written in the same order as the column list, so the i-th column receives
            ' the i-th parameter.
            For Each param In m_lstParams

                If paramAdded = True Then m_sqlBuilder.AddCommaToSQLText()
                m_sqlBuilder.AddSQLParameter(param.ParameterName, param.ParameterValue, param.ParameterDataType)
                paramAdded = True
            Next
            m_sqlBuilder.AddRawSQLText(") ")

        End Sub

        Private Sub BuildInsertSQLInsertIntoColumnClause()
            ' Building again without Reset would append a second INSERT to the same text, so this
            ' throws instead.
            If m_isInsertBuilt Then Throw New ApplicationException("Insert SQL is already built.")

            m_sqlBuilder.AddRawSQLText("INSERT INTO ")
            m_sqlBuilder.AddRawSQLText(Me.TableName)
            m_sqlBuilder.AddRawSQLText(" (")

            Dim paramAdded As Boolean = False
            For Each param In m_lstParams
                If paramAdded = True Then m_sqlBuilder.AddCommaToSQLText()

                ' Field names go into the SQL as raw text, not as parameters.
                m_sqlBuilder.AddRawSQLText(param.FieldName)
                paramAdded = True
            Next
            m_sqlBuilder.AddRawSQLText(") ")
            m_isInsertBuilt = True
        End Sub

        Public Function BuildDbCommand(Optional resetAfterBuild As Boolean = True) As System.Data.Common.DbCommand Implements IInsertCommandBuilder.BuildDbCommand
            ' The SQL is generated here on demand, so every AddField call made before
            ' BuildDbCommand is included.
            If m_isInsertBuilt = False Then BuildInsertSQL()
            Dim cmd = m_sqlBuilder.BuildDbCommand(False)
            ' After the default reset, the returned command is kept but this instance starts over
            ' with a new builder and no fields. With resetAfterBuild False, a second call skips
            ' rebuilding and builds again from the text already written.
            If resetAfterBuild Then
                Reset()
            End If
            Return cmd
        End Function


        ''' <summary>
        ''' Resets the command so that you may build another one from the connection.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Reset() Implements IInsertCommandBuilder.Reset

            m_isInsertBuilt = False
            If m_cnx IsNot Nothing Then
                ' Prefers the connection manager's builder when this instance was created from
                ' one.
                m_sqlBuilder = m_cnx.CreateCommandBuilder()
            Else
                m_sqlBuilder = m_daoManager.CreateCommandBuilder()
            End If

            m_lstParams = New List(Of Search.Item)

        End Sub

        Public ReadOnly Property SQLBuilder As ICommandBuilder Implements IInsertCommandBuilder.SQLBuilder
            Get
                Return m_sqlBuilder
            End Get
        End Property

    End Class

End Namespace
