' Hosts a MenuManagementControl together with an ExceptionPresenter and exposes the menu items,
' the change flag and a load exception as properties that read and write straight through to those
' objects. The Hidden serialization attribute keeps the designer from writing these runtime-only
' values into generated code.
Imports System.ComponentModel
Imports Unique.CAIRS.UI.UICore.Utilities
Imports Unique.SP.Security.Model
Imports Unique.WPFToolKit

Public Class SPMenuManagementControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_exceptionPresenter = New ExceptionPresenter(Me)

    End Sub

    ''' <summary>
    ''' Created once in the constructor with this control as its host; LoadException depends on it
    ''' being set and stores nothing of its own.
    ''' </summary>
    Private m_exceptionPresenter As ExceptionPresenter
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LoadException As Exception
        Get
            Return m_exceptionPresenter.ViewException
        End Get
        Set(value As Exception)
            m_exceptionPresenter.ViewException = value
        End Set
    End Property


    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ItemsSource As List(Of MenuAccessItemModel)
        Get
            Return MenuManagementControl1.ItemsSource
        End Get
        Set(value As List(Of MenuAccessItemModel))
            MenuManagementControl1.ItemsSource = value
        End Set
    End Property

    ''' <summary>
    ''' The setter lets callers reset the inner control's change flag directly, for example to
    ''' False.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HasChanges As Boolean
        Get
            Return MenuManagementControl1.HasChanges
        End Get
        Set(value As Boolean)
            MenuManagementControl1.HasChanges = value
        End Set
    End Property

End Class
