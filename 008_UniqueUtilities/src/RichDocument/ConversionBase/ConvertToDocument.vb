' Gives subclasses a shared DocumentStack for building a document model.
Namespace RichDocument.ConversionBase
Public MustInherit Class ConvertToDocument
    Protected Stack As DocumentStack 
End Class
End Namespace
