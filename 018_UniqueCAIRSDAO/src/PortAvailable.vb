' Data access for available ports, read through the PortAvailable view with list and insert/update
' displays and sorted by port name.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class PortAvailable : Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Common.Actions.PortAvailable, "PortAvailable")
        Dim viewSchema As New Schema.View.PortAvailable
        result.SourceSchema = viewSchema
        result.Displays.List = "PortAvailable.List"
        result.Displays.InsertUpdate = "PortAvailable.InsertUpdate"
        result.PrimarySortField = viewSchema.Fn(Schema.PortDetail.Fields.Port_Name)
        ' Children are keyed by PortGroupGUID, so available ports are listed per port group rather
        ' than per switch.
        result.ParentGuidFieldName = viewSchema.Fn(Schema.PortDetail.Fields.PortGroupGUID)
        Return result
    End Function
End Class
