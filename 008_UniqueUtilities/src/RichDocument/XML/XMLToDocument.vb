' Parses the custom XML format into a document model by streaming through an XmlReader and
' mirroring the element nesting on a DocumentStack. Each start tag creates a model object, which
' is added to the element on top of the stack and pushed. Each end tag pops, so the stack and the
' reader's position stay in step. Unknown element names stop the conversion with an exception.
Imports System.IO
Imports System.Xml

Namespace RichDocument.XML
''' <summary>
''' Converts xml text to a <see cref="DocumentModel"/> object.
''' </summary>
Public Class XMLToDocument
    Inherits ConversionBase.ConvertToDocument    
    
    Public Function Convert(p_xmlText As String) As IDocumentModel
        Using reader As New StringReader(p_xmlText)
            Using xml As XmlReader = XmlReader.Create(reader)
                Return Convert(xml)
            End Using
        End Using
    End Function
    
    ''' <summary>
    ''' Starts a fresh DocumentStack for each call. The closing root tag pops the DocumentModel
    ''' itself, but Document still refers to it, so the finished model is returned.
    ''' </summary>
    Public Function Convert(reader As XmlReader) As IDocumentModel
        Stack = New ConversionBase.DocumentStack()
        
        While reader.Read()
            Select Case (reader.NodeType)
                Case XmlNodeType.Element
                    ProcessElement(reader)
                    If reader.NodeType = XmlNodeType.Element AndAlso reader.IsEmptyElement Then
                        'End the element when it's an empty element.  If there's no end element node, the reader still thinks it's in the element.
                        Stack.EndElement()
                    End If
                Case Else:
                    Exit Select
            End Select
            ' Also reached right after a non-empty text element, since ProcessElement_Text leaves
            ' the reader on that element's end tag.
            If reader.NodeType = XmlNodeType.EndElement Then
                Stack.EndElement()
            End If
        End While
        
        Return Stack.Document
    End Function
    
    ''' <summary>
    ''' The root adds nothing, as the DocumentModel already at the bottom of the stack stands for
    ''' it. The element on top must accept the new child's type, such as only items under a list.
    ''' </summary>
    Private Sub ProcessElement(reader As XmlReader)
        Select Case reader.Name
            Case XMLElement.Root
                Exit Select
            Case XMLElement.Paragraph
                Stack.AddChild(New ParagraphModel())
            Case XMLElement.Text
                ProcessElement_Text(reader)
            Case XMLElement.BulletedList
                Stack.AddChild(New BulletedListModel())
            Case XMLElement.NumberedList
                Stack.AddChild(New NumberedListModel())
            Case XMLElement.ListItem
                Stack.AddChild(New ListItemModel())
            Case Else:
                Throw New ApplicationException("Undefined element in conversion from XML to Document Model:  " + reader.Name)
        End Select
    End Sub

    Private Sub ProcessElement_Text(reader As XmlReader)
        Dim model As New TextModel()

        ' Attributes are visited in turn with MoveToNextAttribute. The presence of a style flag
        ' alone sets it true, matching the writer, which emits flags only when they are true.
        For a As Integer = 1 to reader.AttributeCount
            Dim movedToAttribute As Boolean = reader.MoveToNextAttribute()
            If movedToAttribute = False Then Exit For
            
            Select Case reader.Name
                Case XMLAttribute.Bold
                    model.Bold = True
                Case XMLAttribute.Italic
                    model.Italic = True
                Case XMLAttribute.Underline
                    model.Underline = True
                Case XMLAttribute.ForeColor
                    model.Foreground = reader.Value
                Case XMLAttribute.BackColor
                    model.Background = reader.Value
                Case XMLAttribute.fontfamily
                    model.FontFamilyName = reader.Value
                Case XMLAttribute.fontsize
                    ' Read in the invariant format the writer uses; a size an older file wrote in the
                    ' current culture's format is read by CDbl, which throws on a non-numeric value.
                    Dim fontSize As Double
                    If Double.TryParse(reader.Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, fontSize) = False Then fontSize = CDbl(reader.Value)
                    model.FontSize = fontSize
                Case Else:
                    ' Unknown attributes are ignored unless a debugger is attached, in which case
                    ' they throw.
                    If Diagnostics.Debugger.IsAttached Then  Throw New ApplicationException("Undefined attribute in conversion from XML to Document Model:  " + reader.Name)
            End Select
        Next a
        
        ' ReadString first returns the reader from the last attribute to the element, then
        ' collects its text and stops on the end tag.
        model.Text = reader.ReadString()

        Stack.AddChild(model)
    End Sub
End Class
End Namespace
