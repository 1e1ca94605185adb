''' <summary>
''' Makes String DBFields for the one table given to the constructor: memo fields that have no
''' length and are not required, or string fields with a given length and required flag.
''' </summary>
Public Class DBFieldCreationManager
    Private m_tableName As String
    Public Sub New(ByVal p_tableName As String)
        Me.m_tableName = p_tableName
    End Sub
    Public Function NewMemoField(ByVal fieldName As String) As DBField
        Return New DBField(Me.m_tableName, fieldName, False, GetType(String))
    End Function
    Public Function NewStringField(ByVal fieldName As String, ByVal maxLength As Integer, ByVal required As Boolean) As DBField
        Return New DBField(Me.m_tableName, fieldName, required, GetType(String), maxLength)
    End Function

End Class
