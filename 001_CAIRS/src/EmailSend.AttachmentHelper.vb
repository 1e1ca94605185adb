' The client's copy of 018 EmailSend.EmailAttachmentHelper, which the client can't reference at
' compile time (the DAO is loaded only at run time); only the members the client calls.
Namespace Global.Unique.CAIRS.DAO

    Public Class EmailSend

        ''' <summary>An attachment held as bytes plus the file name it is shown under.</summary>
        Public Class EmailAttachmentHelper
            Public FileBytes As Byte()
            Public FileName As String

            Public Sub New(ByVal p_fileBytes As Byte(), ByVal p_fileName As String)
                FileBytes = p_fileBytes
                FileName = p_fileName
            End Sub

            ''' <summary>A new attachment over the bytes (read from the file named FileName when there are none).</summary>
            Public Function CreateAttachment() As System.Net.Mail.Attachment
                If FileBytes Is Nothing OrElse FileBytes.Length = 0 Then
                    Return New System.Net.Mail.Attachment(FileName)
                End If
                Return New System.Net.Mail.Attachment(New System.IO.MemoryStream(FileBytes), FileName)
            End Function
        End Class

    End Class

End Namespace
