''' <summary>
''' Data access for warehouses with no overrides: Settings, run at each construction, refreshes the
''' shared action class and sets the warehouse schema, the insert/update display key and the action
''' class's list display.
''' </summary>
Public Class Warehouse : Inherits DAOBase
#Region "  Local "

    Private Shared m_actionClass As Common.Actions.Warehouse
#End Region

#Region "  Create  "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.Warehouse

        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Warehouse")
        helper.SourceSchema = New Common.Schema.Warehouse
        helper.Displays.InsertUpdate = "Warehouse.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper
    End Function
#End Region


End Class
