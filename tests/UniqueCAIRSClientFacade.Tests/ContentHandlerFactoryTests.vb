' Checks which form LORVEBEX.GetXmlContentHandlerUI returns. With no GUI class named, it gives a
' plain XmlContentHandlerUI holding the same item. When the named class is not an
' XmlContentHandlerUI, as with Form itself, it raises ApplicationException.
Imports System.Windows.Forms
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Common.XmlContentHandler

Public Class ContentHandlerFactoryTests

    <Fact>
    Public Sub GetXmlContentHandlerUI_NoGuiClass_GivesPlainHandlerFormWithItem()
        Dim item As New XmlContentHandlerItem()
        Using shell As New LORVEBEX()
            Dim ui As Form = shell.GetXmlContentHandlerUI(item)
            Assert.IsType(Of XmlContentHandlerUI)(ui)
            Assert.Same(item, CType(ui, XmlContentHandlerUI).XmlContentHandlerItem)
            ui.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub GetXmlContentHandlerUI_GuiClassNotAHandlerForm_Throws()
        Dim item As New XmlContentHandlerItem With {.GUI_CLASS_NAME = GetType(Form).FullName, .GUI_ASSEMBLY_NAME = GetType(Form).Assembly.GetName().Name}
        Using shell As New LORVEBEX()
            Assert.Throws(Of ApplicationException)(Function() shell.GetXmlContentHandlerUI(item))
        End Using
    End Sub

End Class
