' A named column that can belong to at most one table. Once Table is set, ColumnName and any
' subclass setter that calls ThrowExceptionIfPropertyIsLocked will throw. Setting Table runs the
' BeforeTableSet and AfterTableSet hooks, so subclasses can check or freeze their own data around
' attachment.
Imports DS = Unique.CAIRS.Core.Business.CustomReport.Transfer.Data

Namespace CustomReport.Transfer.Data


    <Serializable>
    Public Class Column
        Public Sub New(ByVal p_columnName As String)
            ColumnName = p_columnName
        End Sub

        Public Sub New()

        End Sub

        Private m_columnName As String
        Public Property ColumnName As String
            Get
                Return m_columnName
            End Get
            Set(value As String)
                ThrowExceptionIfPropertyIsLocked()
                m_columnName = value
            End Set
        End Property

        Protected Sub ThrowExceptionIfPropertyIsLocked()
            ' The lock is simply Table being non-Nothing; there is no separate lock flag.
            If Me.Table IsNot Nothing Then Throw PropertyIsLockedException()
        End Sub

        Private Function PropertyIsLockedException() As ApplicationException
            Return New ApplicationException("Cannot update properties on a column that is linked to a table.")
        End Function

        Private m_table As Table
        Public Property Table As Table
            Get
                Return m_table
            End Get
            Friend Set(value As Table)
                ' Verify that the current table property is not set
                If m_table IsNot Nothing Then Throw New ApplicationException("The current column already belongs to another table.")
                ' BeforeTableSet runs while Table is still Nothing, so a hook can still change
                ' properties or throw to block the attachment. AfterTableSet runs after the
                ' assignment, when setters already throw.
                BeforeTableSet()
                m_table = value
                AfterTableSet()
            End Set
        End Property

        Protected Overridable Sub BeforeTableSet()

        End Sub

        Protected Overridable Sub AfterTableSet()

        End Sub

        Public Property ExcludeFromSelectQuery As Boolean

        Public Overrides Function ToString() As String
            ' Returns Nothing if ColumnName was never set.
            Return ColumnName
        End Function

    End Class
End Namespace
