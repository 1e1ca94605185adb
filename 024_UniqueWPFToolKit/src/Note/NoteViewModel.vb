Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Documents
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Framework.Notes.Model
Imports Unique.Framework.Notes.Svc
Imports unique.Meta.Custom
Imports Unique.Meta.DTO
Imports Unique.Meta.DTO.Table
Imports Unique.Utilities

Namespace Note


    ''' <summary>
    ''' View model for one note. It derives from DependencyObject so its properties can be bound,
    ''' which also ties each instance to the thread that created it.
    ''' </summary>
    Public Class NoteViewModel
        Inherits DependencyObject

#Region "Properties"

        ''' <summary>
        ''' These are plain properties, not dependency properties, so bindings are not told when
        ''' they change after first being read.
        ''' </summary>
        Public Property IsNew As Boolean
        Public Property FrameworkModel As NoteItem
        Public Property Guid As Guid
        Public Property CreatedByGuid As Guid
        Public Property CreatedByName As String
        Public Property CreationDate As Date

        ''We wrap the NoteText property in a DepedencyProperty so we can bind it to the UI

        '' NoteText dependency property
        Public Shared ReadOnly NoteTextProperty As DependencyProperty = _
            DependencyProperty.Register("NoteText", _
            GetType(String), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(String.Empty))

        ''' <summary>
        ''' Set the text of the note from the UI.  This is bound to the rich text editor.
        ''' </summary>
        Public Property NoteText() As String
            Get
                Return DirectCast(GetValue(NoteTextProperty), String)
            End Get
            Set(ByVal value As String)
                SetValue(NoteTextProperty, value)
            End Set
        End Property

        ''''' NOTE RICH TEXT FORMATTING
        ''' <summary>
        ''' This holds the rich text markup for the note as xml.  For backwards compatibility.
        ''' </summary>
        Public Shared ReadOnly RichNoteTextXMLProperty As DependencyProperty = _
            DependencyProperty.Register("RichNoteTextXML", _
            GetType(String), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(String.Empty))
        ''' <summary>
        ''' When this is non-empty, GenerateNewDocument uses it and ignores NoteText.
        ''' </summary>
        Public Property RichNoteTextXML() As String
            Get
                Return DirectCast(GetValue(RichNoteTextXMLProperty), String)
            End Get
            Set(ByVal value As String)
                SetValue(RichNoteTextXMLProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Create a new document from the RichNoteTextXML property
        ''' </summary>
        ''' <remarks>Note that this only handles the conversion from HTML/XML.  
        ''' The authoritative source for the note is in the database.</remarks>
        Public Function GenerateNewDocument() As FlowDocument
            '''' fall back to something if we don't have rtf yet
            '' raw text version.
            If String.IsNullOrEmpty(RichNoteTextXML) Then
                ' With no markup stored, each CRLF-separated line of NoteText becomes its own
                ' paragraph.
                Return GenerateDocumentFromRawText(NoteText)
            Else
                Return GenerateDocumentFromXMLString(RichNoteTextXML)
            End If
        End Function

        ''' <summary>
        ''' Document is not rebuilt automatically when NoteText or RichNoteTextXML change, so call
        ''' this afterwards to update the display.
        ''' </summary>
        Public Sub RefreshDocument()

            Document = GenerateNewDocument()

        End Sub

        Private Function GenerateDocumentFromXMLString(ByVal p_docXML As String) As FlowDocument

            ' The stored markup is passed to an HTML converter, whatever the property name
            ' suggests.
            Dim doc As FlowDocument = Utilities.HtmlToXamlConverter.ConvertHtmlToFlowDocument(p_docXML)

            Return doc

        End Function

        Private Function GenerateDocumentFromRawText(ByVal p_docText As String) As FlowDocument

            Dim doc As New FlowDocument()

            ' Null or empty text gives an empty FlowDocument, never Nothing.
            If Not String.IsNullOrEmpty(p_docText) Then
                ' Only CRLF splits lines, so a lone LF stays inside a line. None keeps empty
                ' entries, so "a" CRLF CRLF "b" gives three paragraphs, and a trailing CRLF adds a
                ' final empty one.
                Dim lines As String() = p_docText.Split(New String() {vbCrLf}, StringSplitOptions.None)
                For Each line As String In lines
                    doc.Blocks.Add(New Paragraph(New Run(line)))
                Next
            End If

            Return doc

        End Function

        '' Document dependency property
        Public Shared ReadOnly DocumentProperty As DependencyProperty = _
            DependencyProperty.Register("Document", _
            GetType(FlowDocument), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))

        ''' <summary>
        ''' This holds the current rich text markup for the note, active to the UI.
        ''' </summary>
        Public Property Document() As FlowDocument
            Get
                Return CType(GetValue(DocumentProperty), FlowDocument)
            End Get
            Set(ByVal value As FlowDocument)
                SetValue(DocumentProperty, value)
            End Set
        End Property

        '' NoteSubject dependency property
        Public Shared ReadOnly NoteSubjectProperty As DependencyProperty = _
            DependencyProperty.Register("NoteSubject", _
            GetType(String), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(String.Empty))

        ''' <summary>
        ''' Set or retrieve the subject of the note.
        ''' </summary>
        Public Property NoteSubject() As String
            Get
                Return DirectCast(GetValue(NoteSubjectProperty), String)
            End Get
            Set(ByVal value As String)
                SetValue(NoteSubjectProperty, value)
            End Set
        End Property

        '' NoteCategory dependency property
        Public Shared ReadOnly NoteCategoryProperty As DependencyProperty = _
            DependencyProperty.Register("NoteCategory", _
            GetType(CategoryViewModel), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))

        ''' <summary>
        ''' Set or retrieve the note category using the presenter's values and CategoryItem object.
        ''' </summary>
        Public Property NoteCategory() As CategoryViewModel
            Get
                Return CType(GetValue(NoteCategoryProperty), CategoryViewModel)
            End Get
            Set(ByVal value As CategoryViewModel)
                SetValue(NoteCategoryProperty, value)
            End Set
        End Property

        '' NoteExpanded dependency property
        Public Shared ReadOnly NoteExpandedProperty As DependencyProperty = _
            DependencyProperty.Register("NoteExpanded", _
            GetType(Boolean), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(True))

        ''' <summary>
        ''' Get a value from or set a value on the expanded state of the note.
        ''' </summary>
        Public Property NoteExpanded() As Boolean
            Get
                ' New notes start expanded, because the metadata default is True.
                Return CBool(GetValue(NoteExpandedProperty))
            End Get
            Set(ByVal value As Boolean)
                SetValue(NoteExpandedProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' Replaces the whole attachment list rather than appending to it. fileList must not be
        ''' Nothing, or the For Each throws.
        ''' </summary>
        Public Sub InitFileAttachmentList(ByVal fileList As List(Of AttachmentListItem))

            Dim cList As New List(Of FileAttachmentModel)

            For Each vFile As AttachmentListItem In fileList

                ' Each attachment model is given this note as its owner.
                cList.Add(New FileAttachmentModel(Me, vFile))

            Next

            ' Assigning a finished collection raises a single property change instead of one
            ' change per added item.
            FileAttachmentList = New ObservableCollection(Of FileAttachmentModel)(cList)

        End Sub

        ''' <summary>
        ''' A collection of FileAttachmentModels representing the file attachments to the note.
        ''' </summary>
        Public Shared ReadOnly FileAttachmentListProperty As DependencyProperty = _
            DependencyProperty.Register("FileAttachmentList", _
            GetType(ObservableCollection(Of FileAttachmentModel)), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))
        Public Property FileAttachmentList() As ObservableCollection(Of FileAttachmentModel)
            Get
                Return CType(GetValue(FileAttachmentListProperty), ObservableCollection(Of FileAttachmentModel))
            End Get
            Set(ByVal value As ObservableCollection(Of FileAttachmentModel))
                SetValue(FileAttachmentListProperty, value)
            End Set
        End Property

        '' FileAttachementVisibility dependency property
        Public Shared ReadOnly FileAttachmentVisibilityProperty As DependencyProperty = _
            DependencyProperty.Register("FileAttachmentVisibility", _
            GetType(Visibility), _
            GetType(NoteViewModel), _
            New FrameworkPropertyMetadata(Visibility.Visible))

        ''' <summary>
        ''' A UI property used for determining how the attachment UI should be displayed.
        ''' </summary>
        Public Property FileAttachmentVisibility() As Visibility
            Get
                Return DirectCast(GetValue(FileAttachmentVisibilityProperty), Visibility)
            End Get
            Set(ByVal value As Visibility)
                SetValue(FileAttachmentVisibilityProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' The presenter provides an interface to the database access code.
        ''' </summary>
        Public Property Presenter As INoteManagerPresenter

#End Region

#Region "Methods"

        ''' <summary>
        ''' NoteCategory starts as a "(none)" placeholder with an empty Guid, so it is never Nothing
        ''' right after construction.
        ''' </summary>
        Public Sub New(ByVal p_Presenter As INoteManagerPresenter)

            Me.Presenter = p_Presenter

            Me.NoteCategory = New CategoryViewModel(Guid.Empty, "(none)")

            ' Attachments are shown only when there is a presenter; without one the attachment
            ' area is collapsed.
            If Me.Presenter IsNot Nothing Then

                Me.FileAttachmentVisibility = Visibility.Visible

            Else

                Me.FileAttachmentVisibility = Visibility.Collapsed

            End If

        End Sub

#End Region

    End Class

End Namespace
