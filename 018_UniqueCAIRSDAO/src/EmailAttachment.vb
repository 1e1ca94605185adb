' Configures the data-access object for email attachment rows. Each construction builds a fresh
' helper that sorts by GUID and lists with the EmailAttachment.List display.
Imports Unique.DTO.View

Public Class EmailAttachment
    Inherits DAOBase

#Region "Settings"
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim actionClass As CAIRS.Common.Actions.EmailAttachment = _
            New CAIRS.Common.Actions.EmailAttachment

        Dim so As DAOBaseHelper = New DAOBaseHelper(actionClass, "EmailAttachment")
        so.PrimarySortField = CAIRS.Common.Schema.EmailAttachment.Fields.GUID.ToString
        so.SourceSchema = New CAIRS.Common.Schema.EmailAttachment
        so.Displays.List = "EmailAttachment.List"
        ' Links each attachment to its parent email log row.
        so.ParentGuidFieldName = CAIRS.Common.Schema.EmailAttachment.Fields.EmailLogGuid.ToString

        Settings = so
    End Function
#End Region

#Region "Custom Action Keys"

#End Region

End Class
