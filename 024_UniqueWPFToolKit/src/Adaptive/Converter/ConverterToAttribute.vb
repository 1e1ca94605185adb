' Converts a bound object plus a property name into a display value, chosen by whether that
' property carries an attribute of type T. Convert finds the named public instance property by
' reflection. It then sends the work to one of three hooks: DoConvertUnsetProperty when the
' property is not found, DoConvert when the attribute is present, and DoConvertUndefined when it
' is absent. The multi-value form accepts an (object, name) pair and forwards it to the
' single-value path. Conversion back is not supported. The subclasses supply label, tooltip and
' required-marker visibility on top of this lookup.
Imports System.Reflection
Imports System.ComponentModel.DataAnnotations
Imports System.Windows
Imports System.Windows.Data

Namespace Adaptive.Converter
    ''' <summary>
    ''' Subclasses implement only the hooks, while lookup and dispatch stay in Convert, so every
    ''' derived converter works in both Binding and MultiBinding.
    ''' </summary>
    Public MustInherit Class BaseAttributeConverter(Of T As Attribute) : Implements IValueConverter, IMultiValueConverter
        Protected MustOverride Function DoConvertUndefined(propertyDef As PropertyInfo, value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object
        Protected MustOverride Function DoConvert(attr As T, value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object

        Public Function Convert(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            ' A null source returns Binding.DoNothing, which leaves the target's current value in
            ' place, whereas a missing property name returns UnsetValue.
            If value Is Nothing Then Return System.Windows.Data.Binding.DoNothing

            Dim propName As String = Utilities.StringManip.ObjectToString(parameter)
            If String.IsNullOrEmpty(propName) Then
                Return DependencyProperty.UnsetValue
            End If
            Dim typ As Type = value.GetType
            Dim propDef As PropertyInfo
            ' Only public instance properties match, so a static or non-public property of that
            ' name goes to DoConvertUnsetProperty.
            propDef = typ.GetProperty(propName, BindingFlags.Public Or BindingFlags.Instance)
            If propDef Is Nothing Then
                Return DoConvertUnsetProperty(propName)
            End If
            ' For example, with parameter "Amount" the hook DoConvert runs if Amount carries T,
            ' and DoConvertUndefined runs if it does not.
            Dim attr As T = Bindable.BindingHelper.TryGetAttribute(Of T)(propDef)
            If attr Is Nothing Then
                Return DoConvertUndefined(propDef, value, targetType, parameter, culture)
            Else
                Return DoConvert(attr, value, targetType, parameter, culture)
            End If
        End Function
        ''' <summary>
        ''' Returning UnsetValue by default lets the binding use its FallbackValue, and subclasses
        ''' may override this to show something else.
        ''' </summary>
        Protected Overridable Function DoConvertUnsetProperty(nameOfProperty As String) As Object
            Return DependencyProperty.UnsetValue
        End Function
        Public Function ConvertBack(value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Throw New NotSupportedException
        End Function

        Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IMultiValueConverter.Convert
            If values Is Nothing Then Return System.Windows.Data.Binding.DoNothing
            ' For example, values (record, "Amount") become Convert(record, targetType, "Amount",
            ' culture), and the MultiBinding's own ConverterParameter is ignored. Any other count
            ' yields UnsetValue.
            If values.Length = 2 Then
                Return Convert(values(0), targetType, values(1), culture)
            End If
            Return DependencyProperty.UnsetValue
        End Function
        Public Function ConvertBack(value As Object, targetTypes() As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
            Throw New NotSupportedException
        End Function
    End Class
    ''' <summary>
    ''' The hooks are sealed here, so ResolveCustomCaption is the only extension point for caption
    ''' converters.
    ''' </summary>
    Public Class DisplayLabelConverter : Inherits BaseAttributeConverter(Of Bindable.DisplayLabelAttribute)
        Protected NotOverridable Overrides Function DoConvertUnsetProperty(nameOfProperty As String) As Object
            ' When the property does not exist, the raw name from the parameter is shown as the
            ' label text.
            Return nameOfProperty
        End Function
        Protected NotOverridable Overrides Function DoConvertUndefined(propertyDef As PropertyInfo, value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object
            Return ResolveCustomCaption(propertyDef.Name, value)
        End Function
        Protected NotOverridable Overrides Function DoConvert(attr As Bindable.DisplayLabelAttribute, value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object
            Return ResolveCustomCaption(attr.DisplayLabelText, value)
        End Function
        Protected Overridable Function ResolveCustomCaption(standardName As String, value As Object) As Object
            Return Bindable.BindingHelper.ResolveCustomCaption(standardName, value)
        End Function
    End Class
    ''' <summary>
    ''' This uses the same lookup as the label converter and changes only the final resolution to
    ''' the tooltip resolver.
    ''' </summary>
    Public Class DisplayTooltipConverter : Inherits DisplayLabelConverter
        Protected Overrides Function ResolveCustomCaption(standardName As String, value As Object) As Object
            Return Bindable.BindingHelper.ResolveCustomTooltip(standardName, value)
        End Function
    End Class

    ''' <summary>
    ''' For example, [Required] on the property gives Visible and no attribute gives Hidden, which
    ''' keeps the layout space. An unknown property name still yields UnsetValue.
    ''' </summary>
    Public NotInheritable Class RequiredToVisibilityConverter : Inherits BaseAttributeConverter(Of RequiredAttribute)
        Protected Overrides Function DoConvert(attr As RequiredAttribute, value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object
            Return Visibility.Visible
        End Function
        Protected Overrides Function DoConvertUndefined(propertyDef As PropertyInfo, value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object
            Return Visibility.Hidden
        End Function
    End Class

End Namespace
