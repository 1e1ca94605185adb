' Builds a FlowDocument describing an exception and shows it in cntView.
' InformationMessageException and PermissionException show only their message. Any other exception
' gets an introductory line, the message, a gray "Details:" heading and the full exception text.
Imports System.Windows.Documents
Imports System.Windows

Namespace UserControl
Public Class ExceptionViewControl

    Public Sub ShowException(ex As Exception)
        Dim lobjDoc As New FlowDocument
        Dim llngTypeOnlyForInformation As Boolean = ExceptionTypeIsForInformationOnly(ex)
        If llngTypeOnlyForInformation = False Then
            AddToDocument(lobjDoc, "The following error occurred while attempting to load this data:")
        End If


        AddToDocument(lobjDoc, ex.Message)

        If llngTypeOnlyForInformation = False Then
            Dim lobjParaToChange As Paragraph = AddToDocument(lobjDoc, "Details:")
            lobjParaToChange.Background = System.Windows.Media.Brushes.Gray
            ' ToString adds the exception type, stack trace and inner exceptions to the message.
            AddToDocument(lobjDoc, ex.ToString)
        End If


        Me.cntView.Document = lobjDoc
    End Sub

    Private Function AddToDocument(doc As FlowDocument, text As String) As Paragraph
        ' Each text becomes its own paragraph, which is returned so the caller can style it, as
        ' with the gray "Details:" heading.
        Dim lobjParagraphDetails As New Paragraph(New Documents.Run(text))
        doc.Blocks.Add(lobjParagraphDetails)

        Return lobjParagraphDetails
    End Function
    ''' <summary>
    ''' True only for the two exception types named below and their subclasses, so the user sees
    ''' just their message.
    ''' </summary>
    Private Function ExceptionTypeIsForInformationOnly(ex As Exception) As Boolean
        If TypeOf ex Is Unique.CoreBase.Exceptions.InformationMessageException OrElse _
            TypeOf ex Is Unique.CoreBase.Exceptions.PermissionException Then
            Return True
        End If

        Return False
    End Function
End Class
End Namespace
