' One run of text with its formatting. Colours and font family are kept as strings, an unset
' FontSize is Nothing, and ToString returns only the text.
Namespace RichDocument
Public Class TextModel
    Implements IInlineModel,IDocumentElement
    #Region "Document Model Items"
    Public Property Underline As Boolean
    Public Property Bold As Boolean
    Public Property Italic As Boolean
    Public Property Text As String
    Public Property Foreground As String
    Public Property Background As String
    Public Property FontFamilyName As String
    Public Property FontSize As Nullable(Of Double)
    #End Region
    
    Public Overrides Function ToString() As String
        return Text
    End Function
End Class
End Namespace
