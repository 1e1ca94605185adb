' Writes a document model as basic HTML through an XmlWriter by overriding the ConvertFromDocument
' hooks. Bulleted lists become ul, numbered lists ol, items li and paragraphs p. Each Start hook
' opens one element and its End hook closes the innermost open one, so the output nesting follows
' the model's. The writer is stored in a property for the hooks, so an instance must not run two
' conversions at once.
Imports System.Text
Imports System.Xml

Namespace RichDocument.HTML
''' <summary>
''' Converts a <see cref="DocumentModel"/> object to an html string.  
''' The html only uses very basic elements and attributes, so the conversion is lossy.  
''' HTML supports text formatting, but does not support all text formatting options available in the documnt model.
''' </summary>
Public Class DocumentToHTML
    Inherits ConversionBase.ConvertFromDocument
    
    Private Property Writer As XmlWriter
    
    Public Function Convert(document As DocumentModel) As String
        ' EndDocument flushes the writer, so the builder holds the full output by the time
        ' ToString is read.
        Dim builder As New StringBuilder()
        Convert(document, XmlWriter.Create(builder))
        Return builder.ToString()
    End Function
    
    Public Sub Convert(document As DocumentModel, p_writer As XmlWriter)
        Writer = p_writer   'Save for later calls
        DoConversion(document)
    End Sub
    
 #Region "Abstract Base Class Methods (ConvertFromDocument)"
    ''' <summary>
    ''' Writes an XML declaration ahead of the first element.
    ''' </summary>
    Protected Overrides Sub StartDocument()
        Writer.WriteStartDocument()
    End Sub

    Protected Overrides Sub EndDocument()
        Writer.WriteEndDocument()
        Writer.Flush()
    End Sub

    Protected Overrides Sub StartBulletedList(modelList As BulletedListModel)
        Writer.WriteStartElement("ul")
    End Sub

    Protected Overrides Sub EndBulletedList(modelList As BulletedListModel)
        Writer.WriteEndElement()
    End Sub
    

    Protected Overrides Sub StartNumberedList(modelList As NumberedListModel)
        Writer.WriteStartElement("ol")
    End Sub

    Protected Overrides Sub EndNumberedList(modelList as NumberedListModel)
        Writer.WriteEndElement()
    End Sub
    

    Protected Overrides Sub StartListItem(modelListItem As ListItemModel)
        Writer.WriteStartElement("li")
    End Sub

    Protected Overrides Sub EndListItem(modelListItem As ListItemModel)
        Writer.WriteEndElement()
    End Sub
    

    Protected Overrides Sub StartParagraph(modelParagraph As ParagraphModel)
        Writer.WriteStartElement("p")
    End Sub

    Protected Overrides Sub EndParagraph(modelParagraph As ParagraphModel)
        Writer.WriteEndElement()
    End Sub
    

    ''' <summary>
    ''' Colours, font family and font size are not written. Each WriteEndElement closes the
    ''' innermost open tag, so the three flag checks close exactly as many tags as were opened. For
    ''' bold and underline text, b is opened around u, and u is closed before b.
    ''' </summary>
    Protected Overrides Sub ConvertText(modelText As TextModel)
        If modelText.Bold Then Writer.WriteStartElement("b")
        If modelText.Italic Then Writer.WriteStartElement("i")
        If modelText.Underline Then Writer.WriteStartElement("u")

        Writer.WriteString(modelText.Text)
        
        If modelText.Bold Then Writer.WriteEndElement()
        If modelText.Italic Then Writer.WriteEndElement()
        If modelText.Underline Then Writer.WriteEndElement()
    End Sub
    
 #End Region
End Class
End Namespace
