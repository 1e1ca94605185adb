' Builds a window whose customize-for combo box is filled at construction with the scopes returned
' by Scope.ForMyself, ForProfile and ForSystem, in that order. It also exposes CurrentScope as a
' dependency property so the active scope can be bound or set from code.
#Region "Using Statements"
Imports System.Windows
Imports Unique.Framework.Customization.Model
#End Region

Namespace Customization.Display
    ''' <summary>
    ''' Interaction logic for FrmDisplayCustomization.xaml
    ''' </summary>
    Public Class FrmDisplayCustomization

#Region "PROPERTIES"
        ''' <summary>
        ''' Registered with a Nothing default, so CurrentScope reads Nothing until a caller or
        ''' binding sets it. The CLR property further down only wraps GetValue and SetValue on this
        ''' key.
        ''' </summary>
        Public Shared ReadOnly CurrentScopeProperty As DependencyProperty = DependencyProperty.Register("CurrentScope", GetType(Scope), GetType(FrmDisplayCustomization), New PropertyMetadata(Nothing))
#End Region

#Region "INITIALIZATION"
        Public Sub New()
            InitializeComponent()
            InitCustomizeForDropdown()
        End Sub

        Private Sub InitCustomizeForDropdown()
            cboCustomizeFor.Items.Add(Scope.ForMyself())
            cboCustomizeFor.Items.Add(Scope.ForProfile())
            cboCustomizeFor.Items.Add(Scope.ForSystem())
        End Sub
#End Region

#Region "PROPERTIES"
        Public Property CurrentScope As Scope
            Get
                Return DirectCast(Me.GetValue(CurrentScopeProperty), Scope)
            End Get
            Set(value As Scope)
                Me.SetValue(CurrentScopeProperty, value)
            End Set
        End Property
#End Region

    End Class
End Namespace
