' Configures data access for equipment report categories by pairing the category schema with the
' action's display list and a named insert/update display.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Actions = Unique.CAIRS.Common.Actions

Public Class EquipmentReportCategory
    Inherits DAOBase

    Private Shared m_actionClass As Actions.EquipmentReportCategory

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.EquipmentReportCategory

        Dim daos As New DAOBaseHelper(m_actionClass, "Report Category")
        daos.SourceSchema = New Common.Schema.EquipmentReportCategory
        ' The display key must name an existing insert/update display for this entity.
        daos.Displays.InsertUpdate = "EquipmentReportCategory.InsertUpdate"
        daos.Displays.ListClass = m_actionClass.DisplayList

        Return daos
    End Function
End Class
