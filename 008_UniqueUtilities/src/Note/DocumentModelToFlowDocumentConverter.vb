' Builds a WPF FlowDocument or Section from a rich document model by overriding the
' ConvertFromDocument hooks. The base class walks the model depth first. It calls a Start hook
' before a node's children and an End hook after them. Each Start hook creates the matching WPF
' element and hands it to FlowStack, which attaches it to the element on top and pushes it; each
' End hook pops it. The stack therefore mirrors the path from the root to the node being
' converted, and every push must be paired with one pop.
Imports System.Windows.Documents
Imports System.Windows
Imports Unique.Utilities.RichDocument

Namespace Note
''' <summary>
''' Holds the chain of open WPF elements with the root at the bottom, typed as Object because the
''' parents expose their children through different collections (Inlines, ListItems, Blocks).
''' </summary>
Friend Class FlowStack
    Private ReadOnly Stk As Stack(Of Object)

    Public Sub New(rootElement As FrameworkContentElement)
        Stk = New Stack(Of Object)
        Stk.Push(rootElement)
    End Sub

    ''' <summary>
    ''' Attaches child to the element currently on top and then makes child the new top, so later
    ''' children go inside it until EndElement. The parent's type picks the collection, and the
    ''' child is cast to what that collection holds. A Run under a Paragraph must be an Inline and
    ''' an item under a List a ListItem. A Paragraph or List under a FlowDocument, Section or
    ''' ListItem must be a Block. A child that does not fit its parent fails the cast.
    ''' </summary>
    Public Sub AddChild(child As Object)
        Dim parent As Object = Stk.Peek()
        Stk.Push(child)

        Dim parentType As String = parent.GetType().ToString()

        If TypeOf parent Is Windows.Documents.Paragraph Then
            CType(parent, Windows.Documents.Paragraph).Inlines.Add(CType(child, Inline))
        ElseIf TypeOf parent Is Windows.Documents.List Then
            CType(parent, Windows.Documents.List).ListItems.Add(CType(child, ListItem))
        ElseIf TypeOf parent Is Windows.Documents.ListItem Then
            CType(parent, Windows.Documents.ListItem).Blocks.Add(CType(child, Block))
        ElseIf TypeOf parent Is Windows.Documents.FlowDocument Then
            CType(parent, Windows.Documents.FlowDocument).Blocks.Add(CType(child, Block))
        ElseIf TypeOf parent Is Windows.Documents.Section Then
            CType(parent, Windows.Documents.Section).Blocks.Add(CType(child, Block))
        Else
            Throw New System.ApplicationException("Unknown or unsupported parent type.  Conversion to flowdocument failed.  Type = " + parentType)
        End If
    End Sub

    Public Sub EndElement()
        Stk.Pop()
    End Sub
End Class

Public class DocumentModelToFlowDocumentConverter
    Inherits ConversionBase.ConvertFromDocument
    
    ''' <summary>
    ''' Set anew by each Convert or ConvertToSection call, so one instance can convert several
    ''' documents in turn but not two at once.
    ''' </summary>
    Private Property Stack as FlowStack
    
    Public Function Convert(doc as IDocumentModel) as FlowDocument
        Dim rootElement As New FlowDocument
        Stack = New FlowStack(rootElement)
        DoConversion(doc)
        
        Return rootElement
    End Function
    
    Public Function Convert(documentXML as String) as FlowDocument
        Dim converter as New RichDocument.XML.XMLToDocument
        Dim doc as IDocumentModel = converter.Convert(documentXML)
        Return Convert(doc)
    End Function
    
    Public Function ConvertToSection(doc as IDocumentModel) as Section
        Dim rootElement As New Section
        Stack = New FlowStack(rootElement)
        DoConversion(doc)

        return rootElement
    End Function
    public Function ConvertToSection(documentXML as String) as Section
        Dim converter as New RichDocument.XML.XMLToDocument
        Dim doc as IDocumentModel = converter.Convert(documentXML)
        Return ConvertToSection(doc)
    End Function

 #Region "Abstract Base Class Methods (ConvertFromDocument)"
    Protected Overrides Sub StartDocument()
        'Nothing to do here
    End Sub

    Protected Overrides Sub EndDocument()
        'Nothing to do here
    End Sub

    Protected Overrides Sub StartBulletedList(modelList As BulletedListModel)
        Dim list As New System.Windows.Documents.List
        Stack.AddChild(list)
    End Sub

    Protected Overrides Sub EndBulletedList(modelList As BulletedListModel)
        Stack.EndElement()
    End Sub
    

    Protected Overrides Sub StartNumberedList(modelList As NumberedListModel)
        Dim list As New System.Windows.Documents.List
        ' Bulleted lists keep the WPF List default marker, while numbered ones switch to Decimal.
        list.MarkerStyle = TextMarkerStyle.Decimal
        Stack.AddChild(list)
    End Sub

    Protected Overrides Sub EndNumberedList(modelList As NumberedListModel)
        Stack.EndElement()
    End Sub
    

    Protected Overrides Sub StartListItem(modelListItem As ListItemModel)
        Dim item As New System.Windows.Documents.ListItem
        Stack.AddChild(item)
    End Sub

    Protected Overrides Sub EndListItem(modelListItem As ListItemModel)
        Stack.EndElement()
    End Sub
    

    Protected Overrides Sub StartParagraph(modelParagraph As ParagraphModel)
        Dim para As New Windows.Documents.Paragraph
        Stack.AddChild(para)
    End Sub

    Protected Overrides Sub EndParagraph(modelParagraph As ParagraphModel)
        Stack.EndElement()
    End Sub
    

    ''' <summary>
    ''' A run has no children, so it is pushed and popped at once. Formatting is applied only for
    ''' flags that are true and strings that are not empty, leaving every other property at its WPF
    ''' default.
    ''' </summary>
    Protected Overrides Sub ConvertText(modelText As TextModel)
        Dim run As New Windows.Documents.Run
        run.Text = modelText.Text
        If modelText.Bold Then run.FontWeight = FontWeights.Bold
        If modelText.Italic Then run.FontStyle = FontStyles.Italic
        If modelText.Underline Then run.TextDecorations.Add(TextDecorations.Underline)

        If String.IsNullOrEmpty(modelText.Foreground) = False Then
            Dim foreground As Object = System.Windows.Media.ColorConverter.ConvertFromString(modelText.Foreground)
            run.Foreground = New System.Windows.Media.SolidColorBrush(CType(foreground, System.Windows.Media.Color))
        End If
        If String.IsNullOrEmpty(modelText.Background) = False Then
            Dim background As Object = System.Windows.Media.ColorConverter.ConvertFromString(modelText.Background)
            run.Background = New System.Windows.Media.SolidColorBrush(CType(background, System.Windows.Media.Color))
        End If
        If String.IsNullOrEmpty(modelText.FontFamilyName) = False Then
            ' A font family name that cannot be used is skipped, so the run keeps its inherited
            ' font; the assert fires only while a debugger is attached.
            Try
                Dim fontfamily As New System.Windows.Media.FontFamily(modelText.FontFamilyName)
                run.FontFamily = fontfamily
            Catch ex As Exception
                If System.Diagnostics.Debugger.IsAttached Then Debug.Assert(False, "Failed to convert font family.", ex.ToString())
            End Try
        End If
        If modelText.FontSize.HasValue Then run.FontSize = modelText.FontSize.Value
        
        Stack.AddChild(run)
        Stack.EndElement()
    End Sub
    
 #End Region
End Class
End Namespace
