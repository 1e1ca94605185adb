' Wraps one caption and one block of text so the export manager can mix it with other exportable
' objects in a PDF, an XML file or a tab-text file. Each class stores its text in the constructor
' and writes it to the target the manager passes in: a report section for PDF, the manager's
' XMLWriter, or its TextFileWriter. Every Do*Export method writes nothing and returns False when
' the text is empty. The PDF loop uses that result to decide which object counts as first.
Namespace ExportBase

    Public Class RichTextExportObject
        Inherits ExportableBaseObject

        Private m_richText As String

        ''' <summary>
        ''' Produces &lt;RichText&gt;&lt;Value&gt;text&lt;/Value&gt;&lt;/RichText&gt; in the XML
        ''' export; WriteElementString escapes markup characters, so the rich text is stored as
        ''' escaped content.
        ''' </summary>
        Protected Const XMLSectionName As String = "RichText"
        Protected Const XMLElementName As String = "Value"

        Public Sub New(ByVal p_richText As String, ByVal p_exportCaption As String)
            MyBase.New()
            m_richText = p_richText
            m_exportCaption = p_exportCaption
        End Sub

        ''' <summary>
        ''' Dumps the Text Data Into The PDF
        ''' </summary>
        ''' <param name="exportManager"></param>
        ''' <remarks></remarks>
        Public Overrides Function DoPDFExport(ByVal exportManager As UniqueExportBase, ByVal mySection As Infragistics.Documents.Report.Section.ISection, ByVal isFirstSection As Boolean) As Boolean
            ' VB string equality treats Nothing as equal to String.Empty, so a null text also
            ' returns False here and leaves the caller's first-section flag unchanged.
            If m_richText = String.Empty Then Return False

            Dim textItem As Infragistics.Documents.Report.Text.IText = mySection.AddText()
            ' AddRichContent parses the string as formatted markup, unlike AddContent in the
            ' plain-text class, which prints it literally.
            textItem.AddRichContent(m_richText)

            Return True
        End Function

        ''' <summary>
        ''' Gives callers the break tag to place between lines; DoTabTextExport below turns it into
        ''' CRLF.
        ''' </summary>
        Public Function EndLineText() As String
            Return "</br>"
        End Function

        Public Overrides ReadOnly Property ExportIsAsyncronous() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Dumps the Text Data Into The XML Export File
        ''' </summary>
        ''' <param name="exportManager"></param>
        ''' <remarks></remarks>
        Public Overrides Function DoXMLExport(ByVal exportManager As UniqueExportBase) As Boolean
            If m_richText = String.Empty Then Return False

            Dim xmlWriter As System.Xml.XmlTextWriter = exportManager.XMLWriter
            xmlWriter.WriteStartElement(XMLSectionName)
            xmlWriter.WriteElementString(XMLElementName, m_richText)
            xmlWriter.WriteEndElement()
            Return True
        End Function

        Public Overrides Function DoTabTextExport(exportManager As UniqueExportBase) As Boolean
            If m_richText = String.Empty Then Return False
            Dim cleanText As String = m_richText
            ' Both break spellings become CRLF, e.g. "a<br>b</br>" is written as a, line break, b,
            ' line break; any other tags are left in the output.
            cleanText = Replace(cleanText, "<br>", vbCrLf)
            cleanText = Replace(cleanText, "</br>", vbCrLf)
            ' Each tab becomes four spaces so the text adds no tab characters to the tab-text
            ' file.
            cleanText = Replace(cleanText, vbTab, "    ")
            Dim LogFile As System.IO.StreamWriter
            LogFile = exportManager.TextFileWriter
            LogFile.Write(cleanText)
            Return True
        End Function

    End Class

    Public Class PlainTextExportObject
        Inherits ExportableBaseObject

        Private m_plainText As String

        Protected Const XMLSectionName As String = "PlainText"
        Protected Const XMLElementName As String = "Value"

        Public Sub New(ByVal p_plainText As String, ByVal p_exportCaption As String)
            MyBase.New()
            m_plainText = p_plainText
            m_exportCaption = p_exportCaption
        End Sub

        ''' <summary>
        ''' Dumps the Text Data Into The PDF
        ''' </summary>
        ''' <param name="exportManager"></param>
        ''' <remarks></remarks>
        Public Overrides Function DoPDFExport(ByVal exportManager As UniqueExportBase, ByVal mySection As Infragistics.Documents.Report.Section.ISection, ByVal isFirstSection As Boolean) As Boolean
            If m_plainText = String.Empty Then Return False

            Dim textItem As Infragistics.Documents.Report.Text.IText = mySection.AddText()
            textItem.AddContent(m_plainText)

            Return True
        End Function

        Public Overrides ReadOnly Property ExportIsAsyncronous() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Dumps the Text Data Into The XML Export File
        ''' </summary>
        ''' <param name="exportManager"></param>
        ''' <remarks></remarks>
        Public Overrides Function DoXMLExport(ByVal exportManager As UniqueExportBase) As Boolean
            If m_plainText = String.Empty Then Return False
            Dim xmlWriter As System.Xml.XmlTextWriter = exportManager.XMLWriter
            xmlWriter.WriteStartElement(XMLSectionName)
            xmlWriter.WriteElementString(XMLElementName, m_plainText)
            xmlWriter.WriteEndElement()
            Return True
        End Function

        Public Overrides Function DoTabTextExport(exportManager As UniqueExportBase) As Boolean
            If m_plainText = String.Empty Then Return False
            Dim cleanText As String = m_plainText
            ' Only tabs are replaced here; break tags in plain text are written unchanged.
            cleanText = Replace(cleanText, vbTab, "    ")
            Dim LogFile As System.IO.StreamWriter
            LogFile = exportManager.TextFileWriter
            LogFile.Write(cleanText)
            Return True
        End Function
    End Class

End Namespace
