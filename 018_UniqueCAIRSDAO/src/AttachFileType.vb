''' <summary>
''' Data access object for attach file type records: the shared Settings function builds the helper
''' passed to the base constructor, sorting lists by the Extension field and naming the
''' insert/update and list displays.
''' </summary>
Public Class AttachFileType
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New CAIRS.Common.Actions.AttachFileType, "Attach File Type")

        helper.PrimarySortField = CAIRS.Common.Schema.AttachFileType.Fields.Extension.ToString
        helper.SourceSchema = New CAIRS.Common.Schema.AttachFileType
        helper.Displays.InsertUpdate = "AttachFileType.InsertUpdate"
        helper.Displays.List = "AttachFileType.List"
        Return helper
    End Function

End Class
