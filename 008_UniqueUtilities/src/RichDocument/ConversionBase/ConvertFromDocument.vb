' Walks a document model depth first and turns it into a series of Start, End and Convert hook
' calls that subclasses implement to produce an output format. DoConversion is the entry point and
' brackets the walk with StartDocument and EndDocument. List items recurse back into
' ConvertBlockContainer, so lists nest to any depth. Take a bulleted list with one item holding
' one paragraph of one text: the hooks run as StartBulletedList, StartListItem, StartParagraph,
' ConvertText, EndParagraph, EndListItem, EndBulletedList.
Namespace RichDocument.ConversionBase
Public MustInherit Class ConvertFromDocument
    Protected Sub DoConversion(document as IDocumentModel)
        StartDocument()
        ConvertBlockContainer(document)
        EndDocument()
    End Sub

    ''' <summary>
    ''' Only paragraphs and the two list kinds are accepted as blocks; any other block type stops
    ''' the whole conversion with an exception.
    ''' </summary>
    Private Sub ConvertBlockContainer(modelContainer As IBlockContainter)
        For Each child As IBlockModel In modelContainer.Blocks()
            If TypeOf child Is ParagraphModel
                ConvertParagraph(CType(child, ParagraphModel))
            ElseIf TypeOf child Is BulletedListModel
                ConvertBulletedList(CType(child, BulletedListModel))
            ElseIf TypeOf child Is NumberedListModel
                ConvertNumberedList(CType(child, NumberedListModel))
            Else
                Throw New ApplicationException("Unknown block type.  Conversion from document model failed.")
            End If
        Next child
    End Sub

    Private Sub ConvertParagraph(modelParagraph As ParagraphModel)
        StartParagraph(modelParagraph)
        For Each child As IInlineModel In modelParagraph.Inlines
            ConvertInline(child)
        Next child
        EndParagraph(modelParagraph)
    End Sub

    Private Sub ConvertBulletedList(modelList As BulletedListModel)
        StartBulletedList(modelList)
        ConvertListItems(modelList)
        EndBulletedList(modelList)
    End Sub

    Private Sub ConvertNumberedList(modelList As NumberedListModel)
        StartNumberedList(modelList)
        ConvertListItems(modelList)
        EndNumberedList(modelList)
    End Sub

    Private Sub ConvertListItems(modelList As IListModel)
        For Each item As ListItemModel In modelList.Items
            StartListItem(item)
            ConvertBlockContainer(item)
            EndListItem(item)
        Next item
    End Sub

    ''' <summary>
    ''' TextModel is the only inline kind handled; any other throws and names its runtime type.
    ''' </summary>
    Private Sub ConvertInline(modelInline As IInlineModel)
        If TypeOf modelInline Is TextModel Then
            ConvertText(CType(modelInline, TextModel))
        Else
            Dim childtype As String = modelInline.GetType().ToString
            Throw New ApplicationException("Unknown inline type.  Conversion from document model failed:  Type = " + childtype)
        End If
    End Sub

 #Region "Abstract Methods"
    ''' <summary>
    ''' Each Start hook is called before its node's children and the matching End hook after them,
    ''' so a subclass can keep an open-element stack or writer in step with the tree.
    ''' </summary>
    Protected MustOverride Sub StartDocument
    Protected MustOverride Sub EndDocument

    'Block types
    Protected MustOverride Sub StartParagraph(modelParagraph As ParagraphModel)
    Protected MustOverride Sub EndParagraph(modelParagraph As ParagraphModel)

    'Lists
    Protected MustOverride Sub StartBulletedList(modelList As BulletedListModel)
    Protected MustOverride Sub EndBulletedList(modelList As BulletedListModel)

    Protected MustOverride Sub StartNumberedList(modelList As NumberedListModel)
    Protected MustOverride Sub EndNumberedList(modelList As NumberedListModel)

    Protected MustOverride Sub StartListItem(modelListItem As ListItemModel)
    Protected MustOverride Sub EndListItem(modelListItem As ListItemModel)

    'Inline types
    Protected MustOverride Sub ConvertText(modelText As TextModel)
 #End Region
End Class
End Namespace
