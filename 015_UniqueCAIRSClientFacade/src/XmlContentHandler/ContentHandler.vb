Imports System.IO

Imports System.Xml

Namespace Global.Unique.CAIRS.Common.XmlContentHandler

    ''' <summary>
    ''' Holds one XML document: a new empty one with the handler's root element, one loaded from a
    ''' file, and saves it back to its file.
    ''' </summary>
    Public MustInherit Class ContentHandlerBase

        Public Property Document As XmlDocument
        Public Property FileName As String

        Protected MustOverride ReadOnly Property RootElementName As String

        Public Sub NewDocument()
            Document = New XmlDocument()
            Document.AppendChild(Document.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Document.AppendChild(Document.CreateElement(RootElementName))
            FileName = Nothing
        End Sub

        Public Sub Load(p_fileName As String)
            Dim doc As New XmlDocument()
            doc.Load(p_fileName)
            If doc.DocumentElement Is Nothing OrElse doc.DocumentElement.Name <> RootElementName Then
                Throw New InvalidDataException("The file " & p_fileName & " has no " & RootElementName & " content.")
            End If
            Document = doc
            FileName = p_fileName
        End Sub

        Public Sub Save(Optional p_fileName As String = Nothing)
            If p_fileName IsNot Nothing Then FileName = p_fileName
            If String.IsNullOrEmpty(FileName) Then Throw New InvalidOperationException("The content has no file name to save to.")
            Document.Save(FileName)
        End Sub

    End Class

    ''' <summary>
    ''' The content of a project file (root element "Project").
    ''' </summary>
    Public Class ProjectContentHandler
        Inherits ContentHandlerBase

        Protected Overrides ReadOnly Property RootElementName As String
            Get
                Return "Project"
            End Get
        End Property
    End Class

End Namespace
