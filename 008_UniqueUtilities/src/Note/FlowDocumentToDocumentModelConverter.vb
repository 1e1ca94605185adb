Imports System.Windows
Imports System.Windows.Documents
Imports Unique.Utilities.RichDocument
Imports System.Windows.Media
Imports Unique.Utilities.RichDocument.XML
Imports System.Windows.Markup

Namespace Note
    ''' <summary>
    ''' Maps a WPF FlowDocument or Section onto a DocumentModel. Paragraphs, lists and sections
    ''' become blocks, runs become TextModels, and each LineBreak splits the current paragraph in
    ''' two.
    ''' </summary>
    Public Class FlowDocumentToDocumentModelConverter
        ''' <summary>
        ''' Runs whose font family equals this one leave FontFamilyName unset, so the model only
        ''' records fonts that differ from this default.
        ''' </summary>
        Private ReadOnly DefaultFont As New System.Windows.Media.FontFamily("Segoe UI")
        ''' <summary>
        ''' Compared with exact Double equality, so only a run of exactly 12.0 leaves FontSize
        ''' unset.
        ''' </summary>
        Private ReadOnly DefaultFontSize As Double = 12.0

        ''' <summary>
        ''' True only when no debugger is attached. Under a debugger, unknown blocks and inlines
        ''' throw ApplicationException; otherwise they are reduced to plain text.
        ''' </summary>
        Public Property IgnoreUnknownElements As Boolean = (Not Debugger.IsAttached)

        Private Enum ParentInlineActionResult
            None
            NewParagraph
        End Enum

        Public Function Convert(ByVal flowDoc As FlowDocument) As DocumentModel
            Dim model As New DocumentModel()
            Convert_BlockCollection(model, flowDoc.Blocks)
            Return model
        End Function

        Public Function ConvertToXML(ByVal flowDoc As FlowDocument) As String
            Dim model As DocumentModel = Convert(flowDoc)

            'To debug the flowdoc
            Dim str As String = XamlWriter.Save(flowDoc)

            Dim xmlConverter As New DocumentToXML
            Return xmlConverter.Convert(model)


        End Function

        Public Function Convert(ByVal flowSection As Section) As DocumentModel
            Dim model As New DocumentModel()
            Convert_BlockCollection(model, flowSection.Blocks)
            Return model
        End Function

        Private Sub Convert_BlockCollection(ByVal containerModel As IBlockContainter, ByVal lstBlocks As BlockCollection)
            For Each myBlock As Block In lstBlocks
                Convert_Block(containerModel, myBlock)
            Next
        End Sub

        Private Sub Convert_Block(ByVal containerModel As IBlockContainter, ByVal myBlock As Block)
            If TypeOf myBlock Is Paragraph Then
                Convert_Paragraph(containerModel, CType(myBlock, Paragraph))
            ElseIf TypeOf myBlock Is List Then
                Convert_List(containerModel, CType(myBlock, List))
            ElseIf TypeOf myBlock Is Section Then
                ' A nested section gets no model node of its own. Its blocks go straight into the
                ' same container, so section boundaries are lost.
                Convert_BlockCollection(containerModel, CType(myBlock, Section).Blocks)
            Else
                If IgnoreUnknownElements = False Then
                    Dim strType As String = myBlock.GetType.ToString
                    Throw New ApplicationException("Unknown block type.  Conversion to document model from flow document failed.  Type = " + strType)
                Else
                    'Get all blocks and push them into a paragraph
                    Dim rng As New TextRange(myBlock.ContentStart, myBlock.ContentEnd)
                    Dim strTextContents As String = rng.Text

                    Convert_Paragraph(containerModel, New Paragraph(New Run(strTextContents)))
                End If
            End If

        End Sub

        Private Sub Convert_Paragraph(ByVal containerModel As IBlockContainter, ByVal p As Paragraph)
            Convert_InlineCollection(containerModel, p.Inlines)
        End Sub

        ''' <summary>
        ''' Convert an inline collection to a container
        ''' </summary>
        ''' <param name="containerModel"></param>
        ''' <param name="lstInline"></param>
        ''' <remarks></remarks>
        Private Sub Convert_InlineCollection(ByVal containerModel As IBlockContainter, ByVal lstInline As InlineCollection)
            'lstInline                           collection of inlines to (potentially) convert to blocks/paragraphs
            'containerModel                                              ...where we add a model output as needed.

            Dim pm As New ParagraphModel
            ' The paragraph is added before its inlines are converted, so any paragraphs split off
            ' by LineBreaks come after it in the container.
            containerModel.Blocks.Add(pm)

            Convert_InlineCollection(containerModel, lstInline, pm)

        End Sub

        ''' <summary>
        ''' Convert an inline collection to a paragraph model.
        ''' </summary>
        ''' <param name="pm"></param>
        ''' <param name="lstInline"></param>
        ''' <remarks></remarks>
        Private Function Convert_InlineCollection(ByVal containerModel As IBlockContainter, ByVal lstInline As InlineCollection, ByVal pm As ParagraphModel) As ParagraphModel
            ' Returns the paragraph that is current after the last inline. This is a newer one
            ' than pm when a LineBreak occurred, so callers must carry on with the returned value.
            For Each myInline As Inline In lstInline

                If TypeOf myInline Is Span Then
                    'Recurse.  Not sure how this should be converted.  The specific use case is SELECTION of a document and copy/paste from DOC
                    pm = Convert_InlineCollection(containerModel, CType(myInline, Span).Inlines, pm)
                Else
                    'Convert the inline; this may result in creating additional blocks
                    Dim parentActionResult As ParentInlineActionResult = Convert_Inline(pm, myInline)

                    ' A LineBreak starts a new, empty paragraph. A trailing LineBreak therefore
                    ' leaves an empty ParagraphModel at the end.
                    If parentActionResult = ParentInlineActionResult.NewParagraph Then
                        pm = New ParagraphModel
                        containerModel.Blocks.Add(pm)
                    End If
                End If

            Next

            Return pm

        End Function

        Private Sub Convert_List(ByVal containerModel As IBlockContainter, ByVal l As List)
            Dim lm As IListModel

            'Ok, bullet or numbered list
            Select Case l.MarkerStyle
                ' Only these three marker styles become numbered. UpperRoman, UpperLatin and every
                ' other style fall to Case Else and become bulleted.
                Case TextMarkerStyle.LowerRoman, TextMarkerStyle.LowerLatin, TextMarkerStyle.Decimal
                    lm = New NumberedListModel
                Case Else
                    'capture unknown list type as a bullet
                    lm = New BulletedListModel
            End Select

            'For List, we simply look for child list item blocks.  However, that list item may have child lists, so we need to recurse.
            For Each li As ListItem In l.ListItems
                Convert_ListItem(lm, li)
            Next

            ' The list is added to the container only after all its items are converted. Nested
            ' lists end up inside their item's model, not here.
            containerModel.Blocks.Add(lm)
        End Sub

        Private Sub Convert_ListItem(ByVal lm As IListModel, ByVal myItem As ListItem)
            Dim im As New ListItemModel

            ' Item content is converted as blocks, so a List inside a ListItem becomes a list
            ' model within that item.
            Convert_BlockCollection(im, myItem.Blocks)

            lm.Items.Add(im)
        End Sub

        Private Function Convert_Inline(ByVal pm As ParagraphModel, ByVal myInline As Inline) As ParentInlineActionResult
            If TypeOf myInline Is Run Then
                Convert_Inline_Run(pm, CType(myInline, Run))
            ElseIf TypeOf myInline Is LineBreak Then
                ' The LineBreak adds no inline of its own; it only tells the caller to start a new
                ' paragraph.
                Return ParentInlineActionResult.NewParagraph
            Else
                Convert_Inline_UnknownType(pm, myInline)
            End If

            Return ParentInlineActionResult.None

        End Function

        Private Sub Convert_Inline_UnknownType(ByVal pm As ParagraphModel, ByVal myInline As Inline)
            If IgnoreUnknownElements = False Then
                Dim strType As String = myInline.GetType.ToString
                Throw New ApplicationException("Unknown inline type.  Conversion to document model from flow document failed.  Type = " + strType)
            Else
                Dim rng As New TextRange(myInline.ContentStart, myInline.ContentEnd)
                Dim m As New TextModel
                m.Text = rng.Text
                ' Empty text from an unknown inline is dropped. A Run with empty text still
                ' produces a TextModel.
                If String.IsNullOrEmpty(m.Text) = False Then
                    pm.Inlines.Add(m)
                End If
            End If

        End Sub

        Private Sub Convert_Inline_Run(ByVal pm As ParagraphModel, ByVal myRun As Run)
            Dim m As New TextModel
            m.Text = myRun.Text
            ' Only exactly Bold counts, so SemiBold or ExtraBold give False. Likewise, Oblique
            ' does not count as Italic.
            m.Bold = (myRun.FontWeight = FontWeights.Bold)
            m.Italic = (myRun.FontStyle = FontStyles.Italic)

            If myRun.FontFamily IsNot Nothing Then
                If myRun.FontFamily.Equals(DefaultFont) = False Then
                    m.FontFamilyName = myRun.FontFamily.Source
                End If
            End If

            If myRun.FontSize <> DefaultFontSize Then
                m.FontSize = myRun.FontSize
            End If

            m.Underline = ResolveUnderline(myRun)

            If myRun.Foreground IsNot Nothing Then
                ' Compared by the brush's string form, so only a brush that prints the same as
                ' Brushes.Black is left unset.
                Dim strForeColor As String = myRun.Foreground.ToString
                If strForeColor <> Media.Brushes.Black.ToString Then
                    m.Foreground = strForeColor
                End If
            End If

            Dim backColor As SolidColorBrush = ResolveBackColorFromElement(myRun)
            If backColor IsNot Nothing Then
                ' Compared by Color, so a white with a different alpha is still stored.
                If backColor.Color <> Brushes.White.Color Then
                    m.Background = backColor.ToString()
                End If
            End If

            pm.Inlines.Add(m)

        End Sub

        ''' <summary>
        ''' The run's own TextDecorations can be empty when the underline is set on an enclosing
        ''' Span, so the Inline parents are walked upward.
        ''' </summary>
        Private Function ResolveUnderline(ByVal myInline As Inline) As Boolean
            For Each decor As TextDecoration In myInline.TextDecorations
                ' Reference comparison: only the shared Underline decoration instance counts. An
                ' equal-looking decoration created separately is not matched.
                If decor Is TextDecorations.Underline.First Then
                    'I really can't say why I coded this like this.  However, Underline may be modified by other 
                    'settings thus, I'm only considering a match if the ORIGINAL underline and current underline match.
                    Return True
                End If
            Next

            'Not found on THIS item perhaps the parent?
            Dim parent As DependencyObject = myInline.Parent
            Dim parentInline As Inline = TryCast(parent, Inline)

            ' The walk stops at the first parent that is not an Inline, so an underline set on a
            ' Paragraph is never seen.
            If parentInline Is Nothing Then
                'No parent, so either we did not find an underline or the parent is something else
                Return False
            Else
                'Recurse until a parent/element has an underline (or does not)
                Return ResolveUnderline(parentInline)
            End If

        End Function

        ''' <summary>
        ''' Returns the first SolidColorBrush Background found on this element or any TextElement
        ''' ancestor, which includes Paragraph, ListItem and Section. Non-solid brushes are skipped
        ''' and the search continues upward.
        ''' </summary>
        Private Function ResolveBackColorFromElement(ByVal parentElement As DependencyObject) As SolidColorBrush
            Dim element As TextElement = (TryCast(parentElement, TextElement))
            If element Is Nothing Then
                'No parent? .... We are probably at a paragraph? so no background HERE
                Return Nothing
            Else
                'Is there a solidcolor background related to the inline object?
                Dim backColor As SolidColorBrush = TryCast(element.Background, SolidColorBrush)
                If backColor IsNot Nothing Then
                    Return backColor
                Else
                    'Recurse (retrieve the backColor of the parent)
                    Return ResolveBackColorFromElement(element.Parent)
                End If
            End If

        End Function

    End Class
End Namespace
