' Sets up the generic DAO base for billing account category records. The action class, labelled
' "UserDescription", supplies the list display, and the schema and insert/update display are set
' alongside it.
Option Strict On

Imports Unique.CAIRS.Common.Actions

Public Class BillingAccountCategory : Inherits DAOBase

    ''' <summary>
    ''' Shared field that each new instance overwrites while building its settings.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.BillingAccountCategory

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.BillingAccountCategory
        Dim returnValue As New DAOBase.DAOBaseHelper(m_actionClass, "UserDescription")
        returnValue.SourceSchema = New Common.Schema.BillingAccountCategory

        returnValue.Displays.InsertUpdate = "BillingAccountCategory.InsertUpdate"
        returnValue.Displays.ListClass = m_actionClass.DisplayList
        Return returnValue
    End Function

End Class
