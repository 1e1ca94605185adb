' Configures data access for operator countries. Each construction replaces the shared action
' class and then uses that same instance both as the helper's action class and as the source of
' its list display.
Imports Unique.DTO.View

Public Class OperatorCountry
    Inherits DAOBase

#Region "Settings"
    Private Shared m_actionClass As CAIRS.Common.Actions.OperatorCountry

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New CAIRS.Common.Actions.OperatorCountry

        Dim so As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Country")
        so.SourceSchema = New CAIRS.Common.Schema.OperatorCountry
        so.Displays.InsertUpdate = "OperatorCountry.InsertUpdate"
        so.Displays.ListClass = m_actionClass.DisplayList
        Settings = so
    End Function
#End Region

#Region "Custom Action Keys"

#End Region

End Class
