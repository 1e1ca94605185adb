' User control that lists notes. Setting NoteMain builds the NoteViewModel collection through
' BindingHelper, using whatever Presenter holds at that moment, and hands it to lstNotes, so
' Presenter should be assigned before NoteMain; changing Presenter later does not rebuild the
' list. Adding a note is delegated to the Presenter. Ctrl-gated bulk expand/collapse and the
' view-mode handlers only change view-model and dependency-property state. The control starts
' disabled.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls
Imports Unique.CUtil
Imports Unique.CoreBase.Presenter
Imports Unique.Framework.Notes.Model
Imports Unique.Meta.DTO.Table
Imports Unique.WPFToolKit.Note
Imports Unique.WPFToolKit.Presenter
Imports Unique.WPFToolKit.View
Imports Unique.DAO
Imports System.Xaml
Imports System.Windows.Markup
Imports System.Windows.Input

Partial Public Class WPFNoteManager
    Inherits System.Windows.Controls.UserControl

#Region "Properties"

    ''' <summary>
    ''' Re-entrancy guard that is True only while ToggleAllCollapseExpand is looping, so a nested
    ''' call made during the loop returns immediately instead of starting another pass.
    ''' </summary>
    Private m_inMultiExpand As Boolean

    ''' <summary>
    ''' Virtual ItemsSource based on the items source assigned initially.
    ''' </summary>
    Public Property ItemsSource() As ObservableCollection(Of NoteViewModel)
        Get
            ' Yields Nothing if lstNotes was given a collection of some other type.
            Return TryCast(lstNotes.ItemsSource, ObservableCollection(Of NoteViewModel))
        End Get
        Set(ByVal value As ObservableCollection(Of NoteViewModel))
            lstNotes.ItemsSource = value
        End Set
    End Property

    '' Underlying note manager instance.
    Private m_noteMain As NoteMain
    Public Property NoteMain() As NoteMain
        Get
            Return Me.m_noteMain
        End Get
        Set(ByVal value As NoteMain)
            Dim b As New BindingHelper()
            ' The collection is built before the field is stored, so if CreateItemsSource throws,
            ' neither ItemsSource nor m_noteMain changes.
            Me.ItemsSource = b.CreateItemsSource(value, Me.Presenter)
            Me.m_noteMain = value
        End Set
    End Property

    Public Property Presenter As INoteManagerPresenter

#End Region

#Region "Methods"

    ''' <summary>
    ''' Create a new note.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        ' With no presenter the Add button does nothing.
        If Me.Presenter Is Nothing Then Exit Sub
        Me.Presenter.BeginAddNote()
    End Sub

    ''' <summary>
    ''' With doExpand True and a Ctrl key held, every note's NoteExpanded becomes True. With no Ctrl
    ''' key down, an empty list or a pass already running, it returns without changing anything.
    ''' </summary>
    Public Sub ToggleAllCollapseExpand(ByVal doExpand As Boolean)

        If IsCtrlPressed() = False Then Exit Sub

        If Me.ItemsSource Is Nothing Then Exit Sub

        If Me.m_inMultiExpand Then Exit Sub

        Me.m_inMultiExpand = True

        Try

            For Each n As NoteViewModel In Me.ItemsSource

                n.NoteExpanded = doExpand

            Next

        Finally
            ' Clearing the guard in Finally matters because otherwise, if a setter threw, every
            ' later call would exit early.
            Me.m_inMultiExpand = False
        End Try

    End Sub

    Private Function IsCtrlPressed() As Boolean

        ' Either Ctrl key counts, and the keyboard state is read live when called rather than
        ' taken from an event's modifiers.
        Return Keyboard.IsKeyDown(Key.LeftCtrl) OrElse _
            Keyboard.IsKeyDown(Key.RightCtrl)

    End Function

#End Region

#Region "Properties"

    Public Shared ReadOnly SubjectVisibilityProperty As DependencyProperty = _
        DependencyProperty.Register("SubjectVisibility", _
        GetType(Visibility), _
        GetType(WPFNoteManager), _
        New PropertyMetadata(Visibility.Visible))
    Public Property SubjectVisibility() As Visibility
        Get
            ' Visibility's underlying type is Byte, so the CByte round-trip returns the stored
            ' value unchanged; the other Visibility getters below rely on the same conversion.
            Return CByte(GetValue(SubjectVisibilityProperty))
        End Get
        Set(ByVal value As Visibility)
            SetValue(SubjectVisibilityProperty, value)
        End Set
    End Property

    Public Shared ReadOnly CategoryVisibilityProperty As DependencyProperty = _
        DependencyProperty.Register("CategoryVisibility", _
        GetType(Visibility), _
        GetType(WPFNoteManager), _
        New PropertyMetadata(Visibility.Visible))
    Public Property CategoryVisibility() As Visibility
        Get
            Return CByte(GetValue(CategoryVisibilityProperty))
        End Get
        Set(ByVal value As Visibility)
            SetValue(CategoryVisibilityProperty, value)
        End Set
    End Property

    '' MaxNoteheight property
    Public Shared ReadOnly MaxNoteHeightProperty As DependencyProperty = _
    DependencyProperty.Register("MaxNoteHeight", _
        GetType(Nullable(Of Double)), _
        GetType(WPFNoteManager), _
        New FrameworkPropertyMetadata(DirectCast(Nothing, PropertyChangedCallback)))
    ''' <summary>
    ''' The only values this file assigns are Nothing from the standard view option and 150 from the
    ''' condensed one.
    ''' </summary>
    Public Property MaxNoteHeight() As Nullable(Of Double)
        Get
            Return DirectCast(GetValue(MaxNoteHeightProperty), Nullable(Of Double))
        End Get
        Set(ByVal value As Nullable(Of Double))
            SetValue(MaxNoteHeightProperty, value)
        End Set
    End Property

    '' Category management property
    Public Shared ReadOnly AllowManageCategoriesProperty As DependencyProperty = _
        DependencyProperty.Register("AllowManageCategories", _
        GetType(Visibility), _
        GetType(WPFNoteManager), _
        New FrameworkPropertyMetadata(Visibility.Collapsed))
    ''' <summary>
    ''' Despite the Allow names, these three properties hold Visibility values defaulting to
    ''' Collapsed, whereas SubjectVisibility and CategoryVisibility default to Visible.
    ''' </summary>
    Public Property AllowManageCategories() As Visibility
        Get
            Return CByte(GetValue(AllowManageCategoriesProperty))
        End Get
        Set(ByVal value As Visibility)
            SetValue(AllowManageCategoriesProperty, value)
        End Set
    End Property

    '' Category management property
    Public Shared ReadOnly AllowCreateCategoriesProperty As DependencyProperty = _
        DependencyProperty.Register("AllowCreateCategories", _
        GetType(Visibility), _
        GetType(WPFNoteManager), _
        New FrameworkPropertyMetadata(Visibility.Collapsed))
    Public Property AllowCreateCategories() As Visibility
        Get
            Return CByte(GetValue(AllowCreateCategoriesProperty))
        End Get
        Set(ByVal value As Visibility)
            SetValue(AllowCreateCategoriesProperty, value)
        End Set
    End Property

    '' Category management property
    Public Shared ReadOnly AllowUpdateCategoriesProperty As DependencyProperty = _
        DependencyProperty.Register("AllowUpdateCategories", _
        GetType(Visibility), _
        GetType(WPFNoteManager), _
        New FrameworkPropertyMetadata(Visibility.Collapsed))
    Public Property AllowUpdateCategories() As Visibility
        Get
            Return CByte(GetValue(AllowUpdateCategoriesProperty))
        End Get
        Set(ByVal value As Visibility)
            SetValue(AllowUpdateCategoriesProperty, value)
        End Set
    End Property

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Nothing in this file sets IsEnabled back to True, so a host must enable the control.
        Me.IsEnabled = False

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub optViewStandard_Checked(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Clearing to Nothing rather than a number is how the standard view is told apart from the
        ' condensed one.
        Me.MaxNoteHeight = Nothing
    End Sub

    Private Sub optViewCondensed_Checked(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.MaxNoteHeight = 150
    End Sub

End Class
