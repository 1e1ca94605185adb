Namespace Global.Unique.CAIRS.Common.XmlContentHandler

    ''' <summary>
    ''' One content entry of the XML content list: the form class (and its assembly) that shows the
    ''' content. Empty names mean the plain XmlContentHandlerUI.
    ''' </summary>
    Public Class XmlContentHandlerItem
        Public GUI_ASSEMBLY_NAME As String = String.Empty
        Public GUI_CLASS_NAME As String = String.Empty
    End Class

    ''' <summary>
    ''' Builds the form that shows a content item.
    ''' </summary>
    Public Interface IXmlContentHandlerFactory
        Function GetXmlContentHandlerUI(xmlItem As XmlContentHandlerItem) As System.Windows.Forms.Form
    End Interface

End Namespace
