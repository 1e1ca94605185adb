Imports System.Text

Namespace Root.DAOCore

    ''' <summary>
    ''' Writes JOIN clauses straight into the caller's StringBuilder, in the order they are added:
    ''' "[firstTable] INNER JOIN secondTable [AS newName] ON firstTable.firstField = secondTable.secondField".
    ''' The condition is the last text written, so the caller may extend it (AND ...). A field that
    ''' holds no "." is qualified with its table; the second field takes the new name when one is given.
    ''' </summary>
    Public Class DAOSqlJoin

        Private m_sqlBuilder As StringBuilder

        Public Sub New(ByVal sqlBuilder As StringBuilder)
            m_sqlBuilder = sqlBuilder
        End Sub

        ''' <summary>
        ''' Writes the joins into a command builder's SQL text instead of a StringBuilder.
        ''' </summary>
        Private m_commandBuilder As ICommandBuilder
        Public Sub New(ByVal commandBuilder As ICommandBuilder)
            m_commandBuilder = commandBuilder
        End Sub

        Public Sub AddInnerJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional ByVal useNoLock As Boolean = False)
            AddJoin(" INNER JOIN ", firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, useNoLock)
        End Sub

        Public Sub AddLeftOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional ByVal useNoLock As Boolean = False)
            AddJoin(" LEFT OUTER JOIN ", firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, useNoLock)
        End Sub

        Public Sub AddRightOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing)
            AddJoin(" RIGHT OUTER JOIN ", firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, False)
        End Sub

        Public Sub AddFullOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing)
            AddJoin(" FULL OUTER JOIN ", firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, False)
        End Sub

        Private Sub AddJoin(ByVal joinKeyword As String, ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean?, ByVal secondTableNewName As String, ByVal useNoLock As Boolean)
            If m_commandBuilder IsNot Nothing Then m_sqlBuilder = New StringBuilder
            ' Unless told, a join written right after the FROM starts with its first table, and a join
            ' that follows another one starts at the join keyword.
            Dim writeFirstTable As Boolean = includeFirstTable.GetValueOrDefault(FollowsFrom())
            If writeFirstTable Then
                m_sqlBuilder.Append(firstTable)
                If useNoLock Then m_sqlBuilder.Append(" WITH (NOLOCK)")
            End If

            Dim secondName As String = secondTable
            m_sqlBuilder.Append(joinKeyword)
            m_sqlBuilder.Append(secondTable)
            If Not String.IsNullOrEmpty(secondTableNewName) Then
                m_sqlBuilder.Append(" AS ")
                m_sqlBuilder.Append(secondTableNewName)
                secondName = secondTableNewName
                ' A field qualified with the table's own name refers to the renamed table.
                If secondField.StartsWith(secondTable & ".", StringComparison.OrdinalIgnoreCase) Then secondField = secondField.Substring(secondTable.Length + 1)
            End If
            If useNoLock Then m_sqlBuilder.Append(" WITH (NOLOCK)")

            m_sqlBuilder.Append(" ON ")
            m_sqlBuilder.Append(QualifyField(firstTable, firstField))
            m_sqlBuilder.Append(" = ")
            m_sqlBuilder.Append(QualifyField(secondName, secondField))
            If m_commandBuilder IsNot Nothing Then m_commandBuilder.AppendRaw(m_sqlBuilder.ToString)
        End Sub

        ''' <summary>
        ''' Whether the SQL written so far ends with the FROM keyword.
        ''' </summary>
        Private Function FollowsFrom() As Boolean
            Dim written As StringBuilder = If(m_commandBuilder IsNot Nothing, m_commandBuilder.GetStringBuilder(), m_sqlBuilder)
            If written Is Nothing Then Return False
            Dim text As String = written.ToString.TrimEnd()
            Return text.EndsWith("FROM", StringComparison.OrdinalIgnoreCase) AndAlso (text.Length = 4 OrElse Char.IsWhiteSpace(text(text.Length - 5)))
        End Function

        Private Shared Function QualifyField(ByVal tableName As String, ByVal fieldName As String) As String
            If fieldName.Contains(".") Then Return fieldName
            Return tableName & "." & fieldName
        End Function

    End Class

    ''' <summary>
    ''' The SQL helpers a command builder writes through into its own StringBuilder.
    ''' </summary>
    Friend Class DAOSqlHelper

        Private m_join As DAOSqlJoin

        Friend Sub New(ByVal sqlBuilder As StringBuilder)
            m_join = New DAOSqlJoin(sqlBuilder)
        End Sub

        Friend ReadOnly Property Join As DAOSqlJoin
            Get
                Return m_join
            End Get
        End Property

    End Class
End Namespace
