' Runs load, new and save on a ContentHandlerBase inside a form, raising a start event before each
' operation and a finished event after it, so listeners can get ready and then refresh.
' XmlContentHandler is the shared state: LoadContent and NewContent set it, and SaveContent writes
' through it.
Imports System.Windows.Forms

Namespace Global.Unique.CAIRS.Common.XmlContentHandler

    ''' <summary>
    ''' A form that shows one XML content handler. Loading, creating and saving raise an event
    ''' before the work (LoadHandler, NewHandler, SaveHandler) and one after it (...FinishedHandler).
    ''' </summary>
    Public Class XmlContentHandlerUI
        Inherits Form

        Public Event LoadHandler As EventHandler
        Public Event LoadFinishedHandler As EventHandler
        Public Event NewHandler As EventHandler
        Public Event NewFinishedHandler As EventHandler
        Public Event SaveHandler As EventHandler
        Public Event SaveFinishedHandler As EventHandler

        Public Property XmlContentHandlerItem As XmlContentHandlerItem
        Public Property XmlContentHandler As ContentHandlerBase

        Public Sub LoadContent(p_handler As ContentHandlerBase, p_fileName As String)
            RaiseEvent LoadHandler(Me, EventArgs.Empty)
            ' If Load throws, XmlContentHandler keeps its old value and LoadFinishedHandler is not
            ' raised, although LoadHandler already was.
            p_handler.Load(p_fileName)
            XmlContentHandler = p_handler
            RaiseEvent LoadFinishedHandler(Me, EventArgs.Empty)
        End Sub

        Public Sub NewContent(p_handler As ContentHandlerBase)
            RaiseEvent NewHandler(Me, EventArgs.Empty)
            p_handler.NewDocument()
            XmlContentHandler = p_handler
            RaiseEvent NewFinishedHandler(Me, EventArgs.Empty)
        End Sub

        Public Sub SaveContent(Optional p_fileName As String = Nothing)
            RaiseEvent SaveHandler(Me, EventArgs.Empty)
            ' A handler must be set first by LoadContent, NewContent or the property; if it is
            ' Nothing, this line throws.
            XmlContentHandler.Save(p_fileName)
            RaiseEvent SaveFinishedHandler(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
