' A paragraph as an ordered list of inline models; ToString joins their ToString results, so text
' runs "Hello " and "world" give "Hello world".
Imports System.Text

Namespace RichDocument
Public class ParagraphModel
    Implements IBlockModel,IParentElement
    Public ReadOnly Inlines As New List(Of IInlineModel)

    Public Overrides Function ToString() As String
        Dim text As New StringBuilder()
        For Each child As IInlineModel In Inlines
            text.Append(child.ToString())
        Next child

        Return text.ToString()
    End Function
    
    Friend sub AddChild(child As IDocumentElement) Implements IParentElement.AddChild
        Inlines.Add(CType(child, IInlineModel))
    End sub
End class
End Namespace
