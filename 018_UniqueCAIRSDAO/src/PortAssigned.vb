' Data access for assigned ports, read through the PortAssigned view with list and insert/update
' displays and sorted by port name.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class PortAssigned : Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Common.Actions.PortAssigned, "PortAssigned")
        Dim viewSchema As New Schema.View.PortAssigned
        result.SourceSchema = viewSchema
        result.Displays.List = "PortAssigned.List"
        result.Displays.InsertUpdate = "PortAssigned.InsertUpdate"
        result.PrimarySortField = viewSchema.Fn(Schema.PortDetail.Fields.Port_Name)
        ' The parent link is the view's additional SwitchGUID field, so assigned ports are grouped
        ' under a switch, while PortAvailable uses the port group GUID.
        result.ParentGuidFieldName = viewSchema.FnAdditional(Schema.View.PortAssigned.AdditionalFields.SwitchGUID)
        Return result
    End Function
End Class
