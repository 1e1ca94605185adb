' Sets up the data access object for record reference history over the system record reference
' schema, with insert/update and list displays. No data methods are overridden, so every operation
' uses the base class behaviour.
Imports Unique.CAIRS.Common.Display.Keys.RecordReferenceHistory
Imports Unique.CAIRS.Common.Schema

Public Class RecordReferenceHistory
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.RecordReferenceHistory()
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Record Reference History")
        helper.SourceSchema = New CAIRS.Common.Schema.SystemRecordReference
        helper.Displays.InsertUpdate = "RecordReferenceHistory.InsertUpdate"
        helper.Displays.ListClass = New DisplayList

        Return helper
    End Function


    Private Shared m_actionClass As Common.Actions.RecordReferenceHistory
End Class
