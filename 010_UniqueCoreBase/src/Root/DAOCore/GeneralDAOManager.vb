Imports Microsoft.Practices.EnterpriseLibrary.Data

Namespace Root.DAOCore
    ''' <summary>
    ''' A DAO manager for the database named by a connection setting of the configuration.
    ''' </summary>
    Friend Class GeneralDAOManager
        Inherits BaseDAOManager

        Private m_databaseSettingName As String

        Friend Sub New(p_databaseSettingName As String)
            MyBase.New(DatabaseFactory.CreateDatabase(p_databaseSettingName))
            m_databaseSettingName = p_databaseSettingName
        End Sub

        Protected Overrides Function NewConnectionManager() As BaseConnectionManager
            Return New GeneralConnectionManager(Me, m_databaseSettingName)
        End Function

    End Class
End Namespace
