Imports System.Windows.Data

Namespace Support
    ''' <summary>
    ''' Shows a note's rich text read-only: the Document of the note view model it is bound to.
    ''' </summary>
    Public Class RichNoteViewer
        Inherits FlowDocumentScrollViewer

        Public Sub New()
            Me.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
            Me.IsToolBarVisible = False
            Me.SetBinding(DocumentProperty, New Binding("Document"))
        End Sub
    End Class
End Namespace
