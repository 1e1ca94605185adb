Namespace RichDocument
''' <summary>
''' Three separate write steps for one element: begin tag, body and end tag.
''' </summary>
Public Interface IConversionElement

    Sub WriteBeginElement()

    Sub WriteBody()

    ''' <summary>
    ''' write the end element to the tag
    ''' </summary>
    Sub WriteEndElement()

End Interface
End Namespace
