' Configures data access for vendor media import project groups as a child list whose parent GUID
' field comes from the action's display list, with a named insert/update display.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRSBusiness
Imports Actions = Unique.CAIRS.Common.Actions

Public Class VendorMediaImportProjectGroup
    Inherits DAOBase

    Private Shared m_actionClass As Actions.VendorMediaImportProjectGroup

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.VendorMediaImportProjectGroup

        Dim daos As New DAOBaseHelper(m_actionClass, "Vendor Media Import Project Group")
        ' Child rows are linked to their parent through the field name the display list declares.
        daos.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        daos.SourceSchema = New Common.Schema.VendorMediaImportProjectGroup
        daos.Displays.InsertUpdate = "VendorMediaImportProjectGroup.InsertUpdate"
        daos.Displays.ListClass = m_actionClass.DisplayList

        Return daos
    End Function
End Class
