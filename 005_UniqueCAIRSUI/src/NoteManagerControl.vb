' Wraps a WPF note manager in a designer-built control and exposes its settings as plain
' properties. The constructor must run InitializeComponent first, because it then takes the
' designer-created WpfNoteManager1 into m_wpfNoteManager and builds an ExceptionPresenter bound to
' this control. Afterwards every property forwards straight to that one instance, through either
' field name. Boolean permission flags are translated to and from WPF Visibility values.
Imports System.ComponentModel
Imports System.Windows
Imports Unique.WPFToolKit
Imports Unique.CAIRS.UI.UICore.Utilities
Imports Unique.WPFToolKit.Note
Imports System.Collections.ObjectModel
Imports Unique.Framework.Notes.Model

Public Class NoteManagerControl

    ''' <summary>
    ''' Refers to the same object as WpfNoteManager1; WithEvents lets handlers be attached to its
    ''' events.
    ''' </summary>
    Private WithEvents m_wpfNoteManager As WPFNoteManager
    Private m_noteMain As Framework.Notes.Model.NoteMain
    Private m_exceptionPresenter As ExceptionPresenter
    Public Sub New()
        InitializeComponent()
        Me.m_wpfNoteManager = WpfNoteManager1
        Me.m_exceptionPresenter = New ExceptionPresenter(Me)
    End Sub

    ''' <summary>
    ''' Hidden keeps the Windows Forms designer from writing this runtime-only value into generated
    ''' code; NoteMain, ItemsSource and LoadException are marked the same way.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Presenter() As INoteManagerPresenter
        Get
            Return m_wpfNoteManager.Presenter
        End Get
        Set(value As INoteManagerPresenter)
            m_wpfNoteManager.Presenter = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property NoteMain As Framework.Notes.Model.NoteMain
        Get
            Return WpfNoteManager1.NoteMain
        End Get
        Set(value As Framework.Notes.Model.NoteMain)
            WpfNoteManager1.NoteMain = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ItemsSource As ObservableCollection(Of NoteViewModel)
        Get
            Return WpfNoteManager1.ItemsSource
        End Get
        Set(value As ObservableCollection(Of NoteViewModel))
            WpfNoteManager1.ItemsSource = value
        End Set
    End Property

    Public Property SubjectVisibility As Visibility
        Get
            Return WpfNoteManager1.SubjectVisibility
        End Get
        Set(value As Visibility)
            WpfNoteManager1.SubjectVisibility = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LoadException() As Exception
        Get
            Return Me.m_exceptionPresenter.ViewException
        End Get
        Set(value As Exception)
            Me.m_exceptionPresenter.ViewException = value
        End Set
    End Property

    ''' <summary>
    ''' True maps to Visible and False to Collapsed; reading gives True only for Visible, so a
    ''' Hidden value set directly on the WPF control reads back as False. AllowCreateCategories and
    ''' AllowUpdateCategories follow the same rule.
    ''' </summary>
    Public Property AllowManageCategories As Boolean
        Set(value As Boolean)
            Me.m_wpfNoteManager.AllowManageCategories = If(value = True, Visibility.Visible, Visibility.Collapsed)
        End Set
        Get
            Return Me.m_wpfNoteManager.AllowManageCategories = Visibility.Visible
        End Get
    End Property

    Public Property AllowCreateCategories As Boolean
        Set(value As Boolean)
            Me.m_wpfNoteManager.AllowCreateCategories = If(value = True, Visibility.Visible, Visibility.Collapsed)
        End Set
        Get
            Return Me.m_wpfNoteManager.AllowCreateCategories = Visibility.Visible
        End Get
    End Property


    Public Property AllowUpdateCategories As Boolean
        Set(value As Boolean)
            Me.m_wpfNoteManager.AllowUpdateCategories = If(value = True, Visibility.Visible, Visibility.Collapsed)
        End Set
        Get
            Return Me.m_wpfNoteManager.AllowUpdateCategories = Visibility.Visible
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the WPF note manager's IsEnabled rather than any state kept by this
    ''' control.
    ''' </summary>
    Public Overloads Property IsEnabled As Boolean
        Get
            Return Me.m_wpfNoteManager.IsEnabled
        End Get
        Set(value As Boolean)
            Me.m_wpfNoteManager.IsEnabled = value
        End Set
    End Property

End Class
