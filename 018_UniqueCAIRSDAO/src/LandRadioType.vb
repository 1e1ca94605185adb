' Configures data access for land radio types through a settings function alone: the source
' schema, the list display class, and an insert/update key that names the list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase

Public Class LandRadioType : Inherits DAOBase
    Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.LandRadioType
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Land Radio Type")
        helper.SourceSchema = New Common.Schema.LandRadioType
        helper.Displays.InsertUpdate = "LandRadioType.List"
        helper.Displays.ListClass = New Common.Display.Keys.LandRadioType.DisplayList

        Return helper
    End Function
    ''' <summary>
    ''' Shared, and set by Settings on each construction before the helper uses it.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.LandRadioType
End Class
