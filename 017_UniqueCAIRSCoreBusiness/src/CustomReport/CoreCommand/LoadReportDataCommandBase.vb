' Abstract base for commands that load custom report data for one record: the record GUID goes to
' the base constructor and the template GUID is kept in ModelState under "TemplateGUID".
Namespace CustomReport.CoreCommand
Friend MustInherit Class LoadReportDataCommandBase

    Inherits CoreBase.Root.SelectCommandBase

    'Constructors
    Protected Sub New( _
        ByVal p_recordGUID As Guid, _
        ByVal p_templateGUID As Guid)
        MyBase.New(p_recordGUID)

        Me.ModelState.HashTable("TemplateGUID") = p_templateGUID
    End Sub

    'Properties
    Public Overrides ReadOnly Property FriendlyDisplayProgressText() As String
        Get
            Return "Loading custom report data"
        End Get
    End Property

End Class
End Namespace
