''' <summary>
''' Builds HTML fragments by plain string concatenation. StartTag, EndTag and FullTag wrap a tag
''' name, and Attribute produces a name="value" pair with its own leading space. StartTable and
''' Elements.HyperLink assemble tags from these pieces. The nested constant classes supply the tag
''' names and symbols the builders use. Text and attribute values are inserted exactly as passed,
''' with no escaping.
''' </summary>
Public Class HTMLCode

#Region "Building html"
    ''' <summary>
    ''' tagAttributes is appended directly after the name, so it must begin with a space, which
    ''' Attribute supplies. For example, StartTag("p", Attribute("class", "x")) gives &lt;p
    ''' class="x"&gt;.
    ''' </summary>
    Public Shared Function StartTag(ByVal tagName As String, Optional ByVal tagAttributes As String = Nothing) As String
        Return "<" & tagName & tagAttributes & ">"
    End Function
    Public Shared Function EndTag(ByVal tagName As String) As String
        Return "<" & Symbols.EndTagSymbol & tagName & Symbols.CloseTagChar
    End Function
    Public Shared Function StartTable(Optional ByVal borderSize As Byte = 0) As String
        Dim retStr As String
        retStr = Symbols.OpenTagChar & Tags.Table.TagName
        ' A border of 0 omits the attribute; StartTable(2) gives <table border="2">.
        If borderSize > 0 Then
            retStr = retStr & Attribute("border", borderSize.ToString)
        End If
        retStr = retStr & Symbols.CloseTagChar
        Return retStr
    End Function
    Public Shared Function Attribute(ByVal name As String, ByVal value As String) As String
        Return Space(1) & name & "=" & Symbols.DoubleQuote & value & Symbols.DoubleQuote
    End Function

    ''' <summary>
    ''' For example, FullTag("td", "5") returns &lt;td&gt;5&lt;/td&gt;.
    ''' </summary>
    Public Shared Function FullTag(ByVal tagName As String, ByVal textBetweenTags As String, Optional ByVal startTagAttributes As String = Nothing) As String
        Return StartTag(tagName, startTagAttributes) & textBetweenTags & EndTag(tagName)
    End Function

#End Region
    Public Class Symbols
        Public Const OpenTagChar As String = "<"
        Public Const CloseTagChar As String = ">"
        Public Const EndTagSymbol As String = "/"
        Public Const DoubleQuote As String = """"
        Public Const InternalLinkPrefix As String = "#"
    End Class
    Public Class Tags
        Public Const Html As String = "html"
        Public Const Head As String = "head"
        Public Const Body As String = "body"
        Public Const Title As String = "title"
        Public Const Heading1 As String = "H1"
        Public Const Heading2 As String = "H2"
        Public Const Heading3 As String = "H3"
        Public Const Heading4 As String = "H4"
        Public Const Heading5 As String = "H5"
        Public Const Heading6 As String = "H6"
        Public Const Paragraph As String = "p"
        Public Class Table
            Public Const TagName As String = "table"
            Public Const Row As String = "tr"
            Public Const Cell As String = "td"
            Public Const HeadingCell As String = "th"
        End Class
        Public Const Break As String = "br"
        Public Const HorizontalLine As String = "hr"
        Public Const Hyperlink As String = "a"
    End Class
    Public Class Characters
        Public Const Space_NonBreaking As String = "&nbsp"
    End Class
    Public Class Elements
        Public Const Break As String = "<br />"
        Public Const HorizontalLine As String = "<hr />"
        ''' <summary>
        ''' name is written before href, and any argument that is Nothing or empty is skipped,
        ''' because VB treats Nothing as equal to String.Empty. HyperLink("#top", , "Top") gives
        ''' &lt;a href="#top"&gt;Top&lt;/a&gt;. With addEndTag False, the anchor is left open for
        ''' the caller to close with EndTag.
        ''' </summary>
        Public Shared Function HyperLink(Optional ByVal href As String = Nothing, Optional ByVal name As String = Nothing, Optional ByVal textToDisplay As String = Nothing, Optional ByVal addEndTag As Boolean = True) As String
            Dim retStr As String = "<" & Tags.Hyperlink
            If Not name = String.Empty Then
                retStr = retStr & Attribute("name", name)
            End If
            If Not href = String.Empty Then
                retStr = retStr & Attribute("href", href)
            End If
            retStr = retStr & ">"
            If Not textToDisplay = String.Empty Then
                retStr = retStr & textToDisplay
            End If
            If addEndTag Then
                retStr = retStr & EndTag(Tags.Hyperlink)
            End If
            Return retStr
        End Function
    End Class
End Class
