Imports System.ComponentModel
Imports System.Globalization

<Serializable>
Public Class IKeyValueConverter
    Inherits TypeConverter

    Private ReadOnly _stringType As Type = GetType(String)

    ''' <summary>
    ''' property type can convert from
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="sourceType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CanConvertFrom(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        If sourceType Is _stringType OrElse GetType(IKeyValue).IsAssignableFrom(sourceType) Then
            Return True
        Else
            Return MyBase.CanConvertFrom(context, sourceType)
        End If
    End Function

    ''' <summary>
    ''' converter from string to property type
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="culture"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertFrom(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is IKeyValue Then
            ' Both branches return value unchanged, and the cast only narrows the static type.
            Return CType(value, IKeyValue)
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' can convert to string
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="destinationType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function CanConvertTo(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        If destinationType Is _stringType OrElse destinationType Is GetType(Object) Then
            Return True
        Else
            Return MyBase.CanConvertTo(context, destinationType)
        End If
    End Function

    ''' <summary>
    ''' convert property type to string
    ''' </summary>
    ''' <param name="context"></param>
    ''' <param name="culture"></param>
    ''' <param name="value"></param>
    ''' <param name="destinationType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ConvertTo(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object

        ' value is expected to be an IKeyValue, and Value is read through the interface so any
        ' implementer works.
        Dim pi As System.Reflection.PropertyInfo = GetType(IKeyValue).GetProperty("Value")
        Dim pv As Object = pi.GetValue(value, {})

        Dim generic As System.Reflection.MethodInfo() = GetType(Unique.Utilities.ConversionHelp).GetMethods(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)
        ' The first generic overload named GetTFromObject is used, and First throws if the
        ' helper exposes none.
        Dim mi As System.Reflection.MethodInfo = generic.Where(Function(m) m.Name = "GetTFromObject" AndAlso m.GetGenericArguments().Any()).First()

        ' The requested destination type picks the generic argument.
        mi = mi.MakeGenericMethod(destinationType)

        ' GetTFromObject is static, so the target passed to Invoke is ignored and pv is the
        ' only argument.
        Dim result As Object = mi.Invoke(value, New Object() {pv})

        Return result
    End Function


    Public Sub New(ByVal propertyType As Type)
        ' Rejects any property type that is not an IKeyValue, so the converter can only be
        ' attached to such properties.
        If Not GetType(IKeyValue).IsAssignableFrom(propertyType) Then
            Throw New InvalidCastException($"Property type {propertyType.FullName} does not implement IKeyValue")
        End If
    End Sub

End Class
