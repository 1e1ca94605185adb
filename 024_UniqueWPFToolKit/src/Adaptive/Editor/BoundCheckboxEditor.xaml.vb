' Hosts the editor that BoundEditor creates for ISimpleField(Of Boolean) values. BoundEditor hands
' over the field name, the field object and the label visibility once, through the three
' IBoundEditor dependency properties.
Imports System.Windows
Imports System.Windows.Controls

Namespace Adaptive.Editor
    Partial Public Class BoundCheckboxEditor
        Implements IBoundEditor

        ''' <summary>
        ''' AddOwner reuses the DataElementName property registered on BoundTextEditor, so both
        ''' classes share one property identity and its metadata instead of registering a second
        ''' property.
        ''' </summary>
        Public Shared Shadows ReadOnly DataElementNameProperty As DependencyProperty = BoundTextEditor.DataElementNameProperty.AddOwner(GetType(BoundCheckboxEditor))
        ''' <summary>
        ''' DataValue is shared with BoundTextEditor in the same way, so its metadata comes from
        ''' that registration.
        ''' </summary>
        Public Shared Shadows ReadOnly DataValueProperty As DependencyProperty = BoundTextEditor.DataValueProperty.AddOwner(GetType(BoundCheckboxEditor))
        ''' <summary>
        ''' LabelVisibility is registered for this class only and defaults to Visible, so the label
        ''' shows until the host copies its own setting in.
        ''' </summary>
        Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(Visibility), GetType(BoundCheckboxEditor), New PropertyMetadata(Visibility.Visible))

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
