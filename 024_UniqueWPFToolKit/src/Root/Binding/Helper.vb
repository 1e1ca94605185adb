' Binds one dependency property of a control to the named property of a source object, one-way for
' read-only fields and two-way otherwise.
Imports WelbeNex.BO.Customization
Imports System.Windows
Namespace Root.Binding
Public Class Helper

  Public Shared Sub BindBOControl(bindingField As IDisplayFieldBindingInfo, whichControl As FrameworkElement, source As Object, controlProperty As DependencyProperty)

    Dim bndMain As New Data.Binding
    bndMain.Path = New PropertyPath(bindingField.PropertyName)
    If bindingField.PropertyIsReadOnly Then
      bndMain.Mode = Data.BindingMode.OneWay
    Else
      bndMain.Mode = Data.BindingMode.TwoWay
    End If
    bndMain.Source = source

    whichControl.SetBinding(controlProperty, bndMain)

  End Sub

End Class
End Namespace
