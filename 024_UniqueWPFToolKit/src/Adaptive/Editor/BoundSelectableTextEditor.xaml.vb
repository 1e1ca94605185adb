' Hosts the editor that BoundEditor creates for ISelectCustomData values. Besides the three
' IBoundEditor properties, it handles a button click by asking a directory-number field in the
' current DataContext to start a selection.
Imports System.Windows
Imports System.Windows.Controls
Imports Unique.SwitchAPI.Cisco.DataTransfer
Imports Unique.SwitchAPI.AS5300.DataTransfer.Child

Namespace Adaptive.Editor
    Partial Public Class BoundSelectableTextEditor
        Implements IBoundEditor

        ''' <summary>
        ''' These properties are registered for this class alone with Nothing defaults and no change
        ''' callbacks, rather than shared with BoundTextEditor.
        ''' </summary>
        Public Shared Shadows ReadOnly DataElementNameProperty As DependencyProperty = DependencyProperty.Register("DataElementName", GetType(Object), GetType(BoundSelectableTextEditor), New PropertyMetadata(Nothing))
        Public Shared Shadows ReadOnly DataValueProperty As DependencyProperty = DependencyProperty.Register("DataValue", GetType(Object), GetType(BoundSelectableTextEditor), New PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(Visibility), GetType(BoundSelectableTextEditor), New PropertyMetadata(Visibility.Visible))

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

        ''' <summary>
        ''' DataContext must be a NewDirectory or a MasterDirectoryNumber. TryCast tests the first
        ''' type, and any other value goes through CType, which throws InvalidCastException for an
        ''' unrelated type.
        ''' </summary>
        Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
            Dim f As NewDirectory = TryCast(DataContext, NewDirectory)
            If f IsNot Nothing Then
                f.UserDirectoryNumber.SelectionRequested()
            Else
                ' This branch is also reached when DataContext is Nothing; CType then yields
                ' Nothing and the member access throws.
                CType(DataContext, MasterDirectoryNumber).DirectoryNumber.SelectionRequested()
            End If
        End Sub

    End Class
End Namespace
