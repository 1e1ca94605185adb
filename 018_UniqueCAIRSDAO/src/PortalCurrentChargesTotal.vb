' Configures a standard DAOBase object for the current-charges-total view. The Settings helper
' names the action class and caption, links rows to the parent billing account through its GUID
' field, and points both the list and insert/update displays at the same list display.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View


Public Class PortalCurrentChargesTotal
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim _settings = New DAOBaseHelper(New Actions.PortalCurrentChargesTotal, "Bill Total")
        With _settings
            .ParentGuidFieldName = schema.View.PortalCurrentChargesTotal.Fields.BILLING_ACCOUNT_GUID.ToString()
            .SourceSchema = New Schema.View.PortalCurrentChargesTotal
        End With
        With _settings.Displays
            .InsertUpdate = "PortalCurrentChargesTotal.List"
            .List = "PortalCurrentChargesTotal.List"
        End With
        Return _settings
    End Function


End Class
