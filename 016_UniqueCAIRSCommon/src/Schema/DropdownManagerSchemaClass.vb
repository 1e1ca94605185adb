' Abstract dropdown manager base that adds a settable user privileges reference. The reference is
' stored and returned as given.
Namespace Schema
Public MustInherit Class DropdownManagerSchemaClass
    Inherits Utilities.DBField.DropdownManagerClass

    Private m_userPrivs As CommonBase.Interfaces.IPrivileges
    Public Property UserPrivileges() As CommonBase.Interfaces.IPrivileges
        Get
            Return m_userPrivs
        End Get
        Set(ByVal value As CommonBase.Interfaces.IPrivileges)
            m_userPrivs = value
        End Set
    End Property
End Class
End Namespace
