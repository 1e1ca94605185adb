Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The attachment browse (FileAttachmentControl) accepts a picked file only when its extension is
''' one of the dialog filter's patterns.
''' </summary>
Public Class AttachmentFileTypeTests

    Private Shared Function Allowed(ByVal filter As String, ByVal fileName As String) As Boolean
        Using dlg As New OpenFileDialog
            dlg.Filter = filter
            dlg.FileName = fileName
            Return CBool(GetType(CAIRS.FileAttachmentControl).GetMethod("DoesFilterContainFileType", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, New Object() {dlg}))
        End Using
    End Function

    <Fact>
    Public Sub AnExtensionThatOnlyStartsAnAllowedOneIsRefused()
        Assert.True(Allowed("1|*.pdf|2|*.txt", "report.pdf"))
        Assert.False(Allowed("1|*.pdf|2|*.txt", "report.p"))
    End Sub

End Class
