''' <summary>
''' Data access for technicians, configured entirely by Settings, which runs at each construction,
''' stores a new action class in a shared field, and gives the helper the technician schema, the
''' insert/update key and the list display.
''' </summary>
Public Class Technician : Inherits DAOBase
#Region "  Local "

    Private Shared m_actionClass As Common.Actions.Technician
#End Region

#Region "  Create  "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.Technician
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Technician")
        helper.SourceSchema = New Common.Schema.Technician
        helper.Displays.InsertUpdate = "Technician.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper
    End Function
#End Region


End Class
