' Writes a document model in the custom XML format that XMLToDocument reads back, by overriding
' the ConvertFromDocument hooks. The element and attribute names are constants shared by both
' directions. StartDocument opens the root, each Start hook opens one element, and its End hook
' closes the innermost open one. EndDocument closes the root and flushes, so the XML tree mirrors
' the model. The writer is kept in a property for the hooks, so an instance must not run two
' conversions at once.
Imports System.Text
Imports System.Xml

Namespace RichDocument.XML
''' <summary>
''' Element names of the XML format; XMLToDocument switches on these same constants when reading.
''' </summary>
Friend Class XMLElement
    'Any change to these values will break existing documents.
    Public Const Root           as String = "document"
    Public Const Paragraph      as String = "paragraph" 
    Public Const BulletedList   as String = "bulletedlist" 
    Public Const NumberedList   as String = "numberedlist" 
    Public Const ListItem       as String = "item" 
    Public Const Text           as String = "text"
End Class

''' <summary>
''' Attribute names for text runs; the three style flags are written only when set, and the reader
''' treats their presence alone as true.
''' </summary>
Friend Class XMLAttribute
    'Any change to these values will break existing documents.
    Public Const Bold           as String = "bold"
    Public Const Italic         as String = "italic"
    Public Const Underline      as String = "underline"
    Public Const ForeColor      as String = "forecolor"
    Public Const BackColor      as String = "backcolor"
    Public Const fontfamily     as String = "fontfamily"
    Public Const fontsize       as String = "fontsize"
End Class
''' <summary>
''' Converts a <see cref="DocumentModel"/> object to an xml string.  
''' XML consists of a custom set of elements and attributes.
''' </summary>
Public Class DocumentToXML
    Inherits ConversionBase.ConvertFromDocument
    
    Private Property Writer As XmlWriter
    
    Public Function Convert(document As DocumentModel) As String
        Dim builder As New StringBuilder()
        ' EndDocument flushes the writer, so the builder holds the complete XML by the time
        ' ToString is read.
        Convert(document, XmlWriter.Create(builder))
        Return builder.ToString()
    End Function
    
    Public Sub Convert(document As DocumentModel, p_writer As XmlWriter)
        Writer = p_writer   'Save for later calls
        DoConversion(document)
    End Sub
    
    
 #Region "Abstract Base Class Methods (ConvertFromDocument)"
    Protected Overrides Sub StartDocument()
        Writer.WriteStartDocument()
        Writer.WriteStartElement(XMLElement.Root)
    End Sub

    ''' <summary>
    ''' Closes the root element opened in StartDocument before the document ends.
    ''' </summary>
    Protected Overrides Sub EndDocument()
        Writer.WriteEndElement()
        Writer.WriteEndDocument()
        Writer.Flush()
    End Sub

    Protected Overrides Sub StartBulletedList(modelList As BulletedListModel)
        Writer.WriteStartElement(XMLElement.BulletedList)
    End Sub

    Protected Overrides Sub EndBulletedList(modelList As BulletedListModel)
        Writer.WriteEndElement()
    End Sub
    

    Protected Overrides Sub StartNumberedList(modelList As NumberedListModel)
        Writer.WriteStartElement(XMLElement.NumberedList)
    End Sub

    Protected Overrides Sub EndNumberedList(modelList As NumberedListModel)
        Writer.WriteEndElement()
    End Sub
    

    Protected Overrides Sub StartListItem(modelListItem As ListItemModel)
        Writer.WriteStartElement(XMLElement.ListItem)
    End Sub

    Protected Overrides Sub EndListItem(modelListItem As ListItemModel)
        Writer.WriteEndElement()
    End Sub
    

    Protected Overrides Sub StartParagraph(modelParagraph As ParagraphModel)
        Writer.WriteStartElement(XMLElement.Paragraph)
    End Sub

    Protected Overrides Sub EndParagraph(modelParagraph As ParagraphModel)
        Writer.WriteEndElement()
    End Sub
    

    ''' <summary>
    ''' Only set flags and non-empty strings become attributes, so an unformatted run is a bare text
    ''' element. Bold italic text Hi becomes a text element with bold="True" and italic="True"
    ''' around Hi. WriteString escapes markup characters in the text.
    ''' </summary>
    Protected Overrides Sub ConvertText(modelText As TextModel)
        Writer.WriteStartElement(XMLElement.Text)
        If modelText.Bold Then Writer.WriteAttributeString(XMLAttribute.Bold, modelText.Bold.ToString)
        If modelText.Italic Then Writer.WriteAttributeString(XMLAttribute.Italic, modelText.Italic.ToString)
        If modelText.Underline Then Writer.WriteAttributeString(XMLAttribute.Underline, modelText.Underline.ToString)
        If String.IsNullOrEmpty(modelText.Foreground) = False Then Writer.WriteAttributeString(XMLAttribute.ForeColor, modelText.Foreground.ToString)
        If String.IsNullOrEmpty(modelText.Background) = False Then Writer.WriteAttributeString(XMLAttribute.BackColor, modelText.Background.ToString)
        If String.IsNullOrEmpty(modelText.FontFamilyName) = False Then Writer.WriteAttributeString(XMLAttribute.fontfamily, modelText.FontFamilyName.ToString)
        ' Written in the invariant number format, which XMLToDocument reads back whatever the culture.
        If modelText.FontSize.HasValue Then Writer.WriteAttributeString(XMLAttribute.fontsize, modelText.FontSize.Value.ToString(Globalization.CultureInfo.InvariantCulture))
        Writer.WriteString(modelText.Text)
        Writer.WriteEndElement()
    End Sub
    
 #End Region
End Class
End Namespace
