' Connection manager that records the connection setting name it was created with. Opening,
' transactions and disposal all come from BaseConnectionManager.
Namespace Root.DAOCore
    Friend Class GeneralConnectionManager
        Inherits BaseConnectionManager

        Private m_databaseSettingName As String

        Friend Sub New(p_parent As BaseDAOManager, p_databaseSettingName As String)
            MyBase.New(p_parent)
            m_databaseSettingName = p_databaseSettingName
        End Sub

    End Class
End Namespace
