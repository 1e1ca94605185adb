' A stand-alone password input with label, tooltip and visibility settings; it does not implement
' IBoundEditor. Edits flow one way: each PasswordChanged event copies the box's password into the
' Text dependency property. Nothing in this class writes Text back into the box.
Imports System.Windows
Imports System.Windows.Controls
Imports Unique.Utilities

Namespace Adaptive.Editor
    Public Class PasswordEditor

        ''' <summary>
        ''' Text stays Nothing until the first PasswordChanged event.
        ''' </summary>
        Public Shared ReadOnly TextProperty As DependencyProperty = DependencyProperty.Register("Text", GetType(String), GetType(PasswordEditor), New PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTextProperty As DependencyProperty = DependencyProperty.Register("LabelText", GetType(Object), GetType(PasswordEditor), New PropertyMetadata(Nothing))
        Public Shared ReadOnly LabelTooltipProperty As DependencyProperty = DependencyProperty.Register("LabelTooltip", GetType(Object), GetType(PasswordEditor), New PropertyMetadata(Nothing))
        ''' <summary>
        ''' The default Hidden, unlike Collapsed, keeps the layout space of whatever uses this value
        ''' while not drawing it.
        ''' </summary>
        Public Shared ReadOnly RequiredVisibilityProperty As DependencyProperty = DependencyProperty.Register("RequiredVisibility", GetType(Visibility), GetType(PasswordEditor), New PropertyMetadata(Visibility.Hidden))
        Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(Visibility), GetType(PasswordEditor), New PropertyMetadata(Visibility.Visible))

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Runs on every change, so after each edit Text matches the box, including becoming empty
        ''' when the password is cleared.
        ''' </summary>
        Private Sub PasswordBox_PasswordChanged(sender As Object, e As RoutedEventArgs)
            Text = txtPassword.Password
        End Sub

        Public Property Text As String
            Get
                ' The value is read back through StringManip.ObjectToString rather than a direct
                ' cast.
                Return StringManip.ObjectToString(GetValue(TextProperty))
            End Get
            Set(value As String)
                SetValue(TextProperty, value)
            End Set
        End Property

        Public Property LabelText As Object
            Get
                ' LabelText is declared as Object, but the getter hands back ObjectToString's
                ' result.
                Return StringManip.ObjectToString(GetValue(LabelTextProperty))
            End Get
            Set(value As Object)
                SetValue(LabelTextProperty, value)
            End Set
        End Property

        Public Property LabelTooltip As Object
            Get
                Return StringManip.ObjectToString(GetValue(LabelTooltipProperty))
            End Get
            Set(value As Object)
                SetValue(LabelTooltipProperty, value)
            End Set
        End Property

        Public Property RequiredVisibility As Visibility
            Get
                ' Visibility is a Byte-based enum, so CByte yields its number (Hidden gives 1),
                ' and the implicit conversion back to Visibility restores the enum value.
                Return CByte(GetValue(RequiredVisibilityProperty))
            End Get
            Set(value As Visibility)
                SetValue(RequiredVisibilityProperty, value)
            End Set
        End Property

        Public Property LabelVisibility As Visibility
            Get
                ' The boxed value is converted implicitly to Visibility, with no helper in
                ' between.
                Return GetValue(LabelVisibilityProperty)
            End Get
            Set(value As Visibility)
                SetValue(LabelVisibilityProperty, value)
            End Set
        End Property

    End Class
End Namespace
