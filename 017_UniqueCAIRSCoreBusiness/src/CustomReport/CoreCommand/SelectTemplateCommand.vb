' Command that selects a custom report template by its GUID under the action key
' "CustomReportTemplate.SELECT"; the Excel export command finds it among completed commands by
' type and builds its Template from this command's ModelState.
Imports Unique.CoreBase.Root

Namespace CustomReport.CoreCommand
Friend Class SelectTemplateCommand

    Inherits SelectCommandBase

    'Constructors
    Public Sub New(ByVal p_templateGUID As Guid)
        MyBase.New(p_templateGUID)
    End Sub

    'Methods
    Protected Overrides Sub DoDispose()
    End Sub

    'Properties
    Public Overrides ReadOnly Property FriendlyDisplayProgressText() As String
        Get
            Return "Loading custom report template"
        End Get
    End Property

    Public Overrides ReadOnly Property ActionKey() As String
        Get
            Return "CustomReportTemplate.SELECT"
        End Get
    End Property

End Class
End Namespace
