' Binds component data to a view that switches between a list layout and a record layout.
' ComponentViewModel wraps a ComponentMain together with a ViewStyle dependency property. The two
' converters compare that style with the style each is configured for, giving a Boolean or a
' Visibility, so each XAML element can show or check only for its own layout. OrderComponents
' implements IComponentView: BindModel either shows the model state's exception and returns an
' empty ComponentMain, or builds a new view model from the state and makes it the DataContext that
' those bindings resolve against.
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Common
Imports Unique.CoreBase.Core
Imports Unique.CoreBase.Editor
Imports Unique.Framework.Orders.CustomBO.Component.MVP
Imports Unique.Framework.Orders.CustomBO.Component.Model
Imports Unique.Utilities
Imports System.Windows
Imports System.Windows.Data

Namespace WorkOrder
    '----------------------------------------------------------------------------------------------------
    Public Class ComponentViewModel
        Inherits DependencyObject
        ''' <summary>
        ''' Backed by a Byte, so List is 0 and Record is 1; the registered metadata makes List the
        ''' starting layout.
        ''' </summary>
        Public Enum ViewStyleValue As Byte
            List
            Record
        End Enum
        '****************************************************************************************************
#Region " Public properties"

        '****************************************************************************************************
        Public Shared ReadOnly ViewStyleProperty As DependencyProperty = DependencyProperty.Register("ViewStyle", GetType(ViewStyleValue), GetType(ComponentViewModel), New PropertyMetadata(ViewStyleValue.List))
        '****************************************************************************************************
        Public Sub New(p_main As ComponentMain)
            ' Only Main is set here; ViewStyle keeps its metadata default of List until something
            ' calls SetValue.
            Main = p_main
        End Sub
        '****************************************************************************************************
        Public Property Main As ComponentMain
        '****************************************************************************************************
        Public Property ViewStyle() As ViewStyleValue
            Get
                ' The value lives in the dependency property store, so bindings and styles that
                ' change it directly are read back here.
                Return DirectCast(GetValue(ViewStyleProperty), ViewStyleValue)
            End Get

            Set(ByVal value As ViewStyleValue)
                ' WPF bindings call SetValue directly and skip this wrapper, so any logic added
                ' here would not run for bound changes.
                SetValue(ViewStyleProperty, value)
            End Set
        End Property
        '****************************************************************************************************
#End Region 'Public properties
        '****************************************************************************************************
    End Class 'ComponentViewModel
    '----------------------------------------------------------------------------------------------------
    <ValueConversion(GetType(ComponentViewModel.ViewStyleValue), GetType(Boolean))>
    Friend Class ComponentViewStyleToBoolConverter
        Implements IValueConverter
        '****************************************************************************************************
#Region " Public properties"

        '****************************************************************************************************
        Public Property SelectedStyle As ComponentViewModel.ViewStyleValue
#End Region ' Public properties
        '****************************************************************************************************
#Region " Public methods"
        '****************************************************************************************************
        Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' Anything other than a ViewStyleValue yields False, including Nothing or an
            ' unresolved binding value. For example, with SelectedStyle = Record, a value of
            ' Record gives True and a value of List gives False.
            If TypeOf value IsNot ComponentViewModel.ViewStyleValue Then Return False
            Return CType(value, ComponentViewModel.ViewStyleValue) = Me.SelectedStyle
        End Function
        '****************************************************************************************************
        Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' The incoming value is ignored, so any value written back through this converter sets
            ' ViewStyle to this converter's SelectedStyle.
            Return SelectedStyle
        End Function
#End Region ' Public methods
        '****************************************************************************************************
    End Class 'ComponentViewStyleToBoolConverter

    '----------------------------------------------------------------------------------------------------
    <ValueConversion(GetType(ComponentViewModel.ViewStyleValue), GetType(Visibility))>
    Friend Class ComponentViewStyleToVisibilityConverter
        Implements IValueConverter
        '****************************************************************************************************
#Region " Public properties"

        '****************************************************************************************************
        Public Property SelectedStyle As ComponentViewModel.ViewStyleValue
#End Region ' Public properties
        '****************************************************************************************************
#Region " Public methods"
        '****************************************************************************************************
        Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' Values that are not a ViewStyleValue collapse the element, so nothing tied to either
            ' layout shows until a real style arrives.
            If TypeOf value IsNot ComponentViewModel.ViewStyleValue Then Return Visibility.Collapsed
            ' For example, with SelectedStyle = List, a ViewStyle of List gives Visible and Record
            ' gives Collapsed, so at most one of a List/Record pair is visible.
            If CType(value, ComponentViewModel.ViewStyleValue) = Me.SelectedStyle Then
                Return Visibility.Visible
            Else
                Return Visibility.Collapsed
            End If
        End Function
        '****************************************************************************************************
        Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' Like the Boolean converter, it writes back this converter's SelectedStyle whatever
            ' value arrives.
            Return SelectedStyle
        End Function
#End Region ' Public methods
        '****************************************************************************************************
    End Class 'ComponentViewStyleToVisibilityConverter

    '----------------------------------------------------------------------------------------------------
    Public Class OrderComponents
        Implements IComponentView

        ''' <summary>
        ''' Created once in the constructor and reused by every BindModel call to display a model
        ''' state's exception inside cntRoot.
        ''' </summary>
        Private m_exceptionPresenter As WPFToolKit.UserControl.ExceptionPresenter
        '****************************************************************************************************
        Public Sub New()
            InitializeComponent()
            m_exceptionPresenter = New WPFToolKit.UserControl.ExceptionPresenter
        End Sub
        '****************************************************************************************************
        Public Property ViewModel As ComponentViewModel
        '****************************************************************************************************
        Public Function BindModel(ByVal p_modelState As ModelState) As ComponentMain Implements IComponentView.BindModel
            ' When the presenter reports that it showed an exception, the caller still receives a
            ' non-null ComponentMain, while ViewModel and DataContext stay as they were.
            If m_exceptionPresenter.ShowException(Me.cntRoot, p_modelState.Exception) Then Return New ComponentMain

            ' The helper takes the ComponentMain out of the model state, and that ComponentMain
            ' becomes the view model's Main.
            Dim l As New ComponentModelHelper(p_modelState)
            ViewModel = New ComponentViewModel(l.Component)
            ' A new view model replaces the previous one on every successful call. Its ViewStyle
            ' therefore returns to List, and the XAML bindings rebind to the new instance.
            DataContext = ViewModel
            Return ViewModel.Main

        End Function 'BindModel
        '****************************************************************************************************
    End Class 'OrderComponents
End Namespace
