' Data access for associations between switch scripts and actions, with list and insert/update
' displays, an explicit primary key name and an update override.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class SwitchScriptActionAssoc : Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Common.Actions.SwitchScriptActionAssoc, "SwitchScriptActionAssoc")
        Dim assocSchema As New Schema.SwitchScriptActionAssoc
        result.SourceSchema = assocSchema
        result.Displays.InsertUpdate = "SwitchScriptActionAssoc.InsertUpdate"
        result.Displays.List = "SwitchScriptActionAssoc.List"
        ' The primary key is named by the schema's Guid field rather than left to the helper's
        ' default.
        result.PrimaryKeyName = assocSchema.Fn(Schema.SwitchScriptActionAssoc.Fields.Guid)

        Return result
    End Function
    ''' <summary>
    ''' Update goes straight to DoUpdate_UpdateData with True; unlike the ACD member class, no
    ''' transaction or connection is taken from the model state first.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

End Class
