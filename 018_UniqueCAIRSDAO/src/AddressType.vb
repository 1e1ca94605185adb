''' <summary>
''' Builds the base data access settings for address type records: a shared action class, the
''' "Address Type" label, the schema, the insert/update display key and the list display taken from
''' the action class.
''' </summary>
Public Class AddressType
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.AddressType

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.AddressType
        Dim s As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Address Type")
        s.SourceSchema = New Common.Schema.AddressType
        s.Displays.InsertUpdate = "AddressType.InsertUpdate"
        s.Displays.ListClass = m_actionClass.DisplayList
        Return s
    End Function

End Class
