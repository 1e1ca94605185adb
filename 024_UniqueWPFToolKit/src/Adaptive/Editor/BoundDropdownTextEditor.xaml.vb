' Hosts the editor that BoundEditor creates for IDropdownBase values. It exposes the same three
' IBoundEditor properties, which BoundEditor assigns right after construction.
Imports System.Windows
Imports System.Windows.Controls

Namespace Adaptive.Editor
    Partial Public Class BoundDropdownTextEditor
        Implements IBoundEditor

        ''' <summary>
        ''' Adds this class as a second owner of BoundTextEditor's DataElementName property, so one
        ''' registration serves both editors.
        ''' </summary>
        Public Shared Shadows ReadOnly DataElementNameProperty As DependencyProperty = BoundTextEditor.DataElementNameProperty.AddOwner(GetType(BoundDropdownTextEditor))
        ''' <summary>
        ''' DataValue is shared with BoundTextEditor too, and metadata such as defaults comes from
        ''' that original registration.
        ''' </summary>
        Public Shared Shadows ReadOnly DataValueProperty As DependencyProperty = BoundTextEditor.DataValueProperty.AddOwner(GetType(BoundDropdownTextEditor))
        ''' <summary>
        ''' LabelVisibility is a fresh per-class registration that starts Visible until the hosting
        ''' BoundEditor overwrites it.
        ''' </summary>
        Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(Visibility), GetType(BoundDropdownTextEditor), New PropertyMetadata(Visibility.Visible))

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Shadows Property DataElementName As Object Implements IBoundEditor.DataElementName
            Get
                Return GetValue(DataElementNameProperty)
            End Get
            Set(value As Object)
                SetValue(DataElementNameProperty, value)
            End Set
        End Property

        Public Shadows Property DataValue As Object Implements IBoundEditor.DataValue
            Get
                Return GetValue(DataValueProperty)
            End Get
            Set(value As Object)
                SetValue(DataValueProperty, value)
            End Set
        End Property

        Public Property LabelVisibility As Visibility Implements IBoundEditor.LabelVisibility
            Get
                Return GetValue(LabelVisibilityProperty)
            End Get
            Set(value As Visibility)
                SetValue(LabelVisibilityProperty, value)
            End Set
        End Property

    End Class
End Namespace
