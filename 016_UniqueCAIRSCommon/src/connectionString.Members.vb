' ConnectionString.ConnectionString, the text ConnectionStringBuilder shows and tests
' with: the string of the last BuildConnectionString, or the one passed to New(connectionString)
' while nothing has been built since.
Partial Public Class ConnectionString

    Public ReadOnly Property ConnectionString() As String
        Get
            If m_conString IsNot Nothing Then
                Return m_conString
            End If
            Return m_connectionString
        End Get
    End Property

End Class
