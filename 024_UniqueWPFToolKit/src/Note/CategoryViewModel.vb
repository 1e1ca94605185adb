' Exposes a note category's GUID, name and template markup as WPF dependency properties so views
' can bind to them, optionally backed by a DTO state wrapper. Data flows one way: UpdateFromDTO
' copies the wrapped DTO's GUID, CategoryName and NoteTemplateHTML into the properties, and
' nothing here writes property changes back to the DTO. The DTO constructor builds the wrapper and
' copies at once, while the GUID/name and parameterless constructors leave the wrapper unset until
' StartNew runs.
Imports System.Windows
Imports WelbeNex.DTO
Imports Unique.DTO.Model
Imports Unique.DTO.Table
Imports Unique.Meta.DTO.Table
Imports Unique.Utilities

Namespace Note

    Public Class CategoryViewModel
        Inherits DependencyObject

        '' Category GUID dependency property
        Public Shared ReadOnly GuidProperty As DependencyProperty = _
            DependencyProperty.Register("Guid", _
            GetType(Guid), _
            GetType(CategoryViewModel), _
            New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))

        '' Category Name dependency property
        Public Shared ReadOnly CategoryNameProperty As DependencyProperty = _
            DependencyProperty.Register("CategoryName", _
            GetType(String), _
            GetType(CategoryViewModel), _
            New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))

        '' Category template XML dependency property
        Public Shared ReadOnly TemplateXMLProperty As DependencyProperty = _
            DependencyProperty.Register("TemplateXML", _
            GetType(String), _
            GetType(CategoryViewModel), _
            New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))

        ''' <summary>
        ''' Builds a category with no DTO wrapper, so TemplateXML keeps its registered default;
        ''' NoteViewModel uses this for its "(none)" placeholder with Guid.Empty.
        ''' </summary>
        Public Sub New(ByVal p_guid As Guid, ByVal p_categoryName As String)
            Me.Guid = p_guid
            Me.CategoryName = p_categoryName
        End Sub

        Public Sub New(ByVal p_dtoCategory As NoteCategory.DTOBasic)
            Me.DTOWrapper = DTOWrapperFactory.Create(Of NoteCategory.DTOBasic)(p_dtoCategory, False, False, True)
            UpdateFromDTO()
        End Sub

        Public Sub UpdateFromDTO()

            ' Dereferences DTOWrapper, so it must have been set by the DTO constructor or by
            ' StartNew first, or this throws.
            Me.Guid = DTOWrapper.DTO.GUID
            Me.CategoryName = DTOWrapper.DTO.CategoryName
            ' The DTO's HTML template field is what feeds TemplateXML.
            Me.TemplateXML = DTOWrapper.DTO.NoteTemplateHTML
        End Sub

        Private m_dtoWrapper As DTOStateWrapper(Of NoteCategory.DTOBasic)

        Public Sub New()

        End Sub

        Public Sub StartNew()

            Me.m_dtoWrapper = New DTOStateWrapper(Of NoteCategory.DTOBasic)
            ' Replaces any earlier wrapper, so a later UpdateFromDTO reads from this new one.
            Me.m_dtoWrapper.StartNew(True)
        End Sub
        Public Property DTOWrapper As DTOStateWrapper(Of NoteCategory.DTOBasic)
            Get
                Return Me.m_dtoWrapper
            End Get
            Private Set(value As DTOStateWrapper(Of NoteCategory.DTOBasic))
                Me.m_dtoWrapper = value
            End Set
        End Property
        Public Property Guid As Guid
            Get
                Return GuidHelper.ObjectToGuid(GetValue(GuidProperty))
            End Get
            Set(ByVal value As Guid)
                SetValue(GuidProperty, value)
            End Set
        End Property

        Public Property CategoryName As String
            Get
                Return StringManip.ObjectToCStr(GetValue(CategoryNameProperty))
            End Get
            Set(ByVal value As String)
                SetValue(CategoryNameProperty, value)
            End Set
        End Property

        Public Property TemplateXML As String
            Get
                Return StringManip.ObjectToCStr(GetValue(TemplateXMLProperty))
            End Get
            Set(ByVal value As String)
                SetValue(TemplateXMLProperty, value)
            End Set
        End Property



    End Class
End Namespace
