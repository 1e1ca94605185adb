' Saves a document whose text has font size 10.5 under German culture and loads it under US
' culture. Because de-DE writes the number as 10,5, the test fails if the XML number format
' follows the current culture.
Imports System.Globalization
Imports System.Threading
Imports Unique.Utilities.RichDocument
Imports Unique.Utilities.RichDocument.XML

Public Class RichDocumentXmlTests
    <Fact>
    Public Sub FractionalFontSizeSavedUnderOneCultureLoadsUnderAnother()
        Dim paragraph As New ParagraphModel
        paragraph.Inlines.Add(New TextModel With {.Text = "Hi", .FontSize = 10.5})
        Dim document As New DocumentModel
        document.Blocks.Add(paragraph)
        Dim culture = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            Dim xml = New DocumentToXML().Convert(document)
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Dim loaded = New XMLToDocument().Convert(xml)
            Dim text = DirectCast(DirectCast(loaded.Blocks(0), ParagraphModel).Inlines(0), TextModel)
            Assert.Equal(10.5, text.FontSize)
        Finally
            ' Restores the thread's culture even when an assert fails, so later tests on this
            ' thread are not run under en-US or de-DE.
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
