' Replaces a ContentControl's content with an error view and can later put the original content
' back. Calling with Nothing restores whatever content was saved.
Imports System.Windows.Controls
Imports System.Windows
Imports Unique.CoreBase.Exceptions
Namespace UserControl
Public Class ExceptionPresenter
   
    Private Property ExistingContent As Object
    Public Function ShowException(rootControl As ContentControl, ex As Exception) As Boolean
        Me.LastException = ex

        If ex Is Nothing Then
            If Me.ExistingContent IsNot Nothing Then
                rootControl.Content = Me.ExistingContent
            End If
            Return False
        End If

        ' Only the first content is saved, so a second error does not save the error view as the
        ' original.
        If Me.ExistingContent Is Nothing Then
            Me.ExistingContent = rootControl.Content
        End If

        Dim lobjView As New ExceptionViewControl
        lobjView.ShowException(ex)
        rootControl.Content = lobjView
        Return True
    End Function

    Public Property LastException As Exception
End Class
End Namespace
