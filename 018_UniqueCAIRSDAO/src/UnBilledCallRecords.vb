' Configures the unbilled call records DAO over the UnbilledCallRecordDetail schema. Its shared
' Settings replaces the shared action object on every construction and takes the list display from
' that action object.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Keys.UnbilledCallRecords
Imports Unique.CoreBase
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Imports Unique.Utilities.Search


Public Class UnbilledCallRecords : Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.UnbilledCallRecords

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.UnbilledCallRecords
        Dim rVal As New DAOBaseHelper(m_actionClass, "UserDescription")
        rVal.SourceSchema = New UnbilledCallRecordDetail
        rVal.Displays.InsertUpdate = "UnbilledCallRecords.InsertUpdate"
        rVal.Displays.ListClass = m_actionClass.DisplayList
        Return rVal
    End Function

End Class
