''' <summary>
''' Converts any object to a type given as T or as a run-time Type. Both overloads try the same
''' steps in order: an exact type match, an invariant-culture string conversion, the target's
''' TypeDescriptor converter, IConvertible.ToType, and finally a new default instance.
''' </summary>
Public Class ConversionHelp

    ''' <summary>
    ''' If myObj is NOTHING then NOTHING is returned to caller (which is equivalant to 0 for an int value)
    ''' </summary>
    Public Shared Function GetTFromObject(Of T)(ByVal myObj As Object) As T
        ' Nothing gives the default of T, so a value-type T gets zero or False instead of an
        ' exception.
        If myObj Is Nothing Then
            Return Nothing
        End If
        Dim converter As ComponentModel.TypeConverter
        converter = ComponentModel.TypeDescriptor.GetConverter(GetType(T))
        If TypeOf myObj Is T Then Return DirectCast(myObj, T)
        If GetType(T) Is GetType(String) AndAlso converter.CanConvertFrom(GetType(String)) Then
            Return converter.ConvertFromInvariantString(Convert.ToString(myObj))
        ElseIf converter.CanConvertFrom(myObj.GetType) Then
            Return DirectCast(converter.ConvertFrom(myObj), T)
        ElseIf GetType(IConvertible).IsAssignableFrom(GetType(T)) Then
            ' Reached only when no converter applies; the cast throws InvalidCastException if
            ' myObj does not implement IConvertible.
            Dim ret As Object = (CType(myObj, IConvertible)).ToType(GetType(T), Nothing)
            Return ret
        Else
            Return Activator.CreateInstance(Of T)()
        End If

    End Function
    Public Shared Function GetTFromObject(ByVal myObj As Object, ByVal returnType As Type) As Object
        If myObj Is Nothing Then
            ' Unlike the generic overload, a missing value asked for as String becomes
            ' String.Empty, not Nothing.
            If returnType Is GetType(String) Then Return String.Empty Else Return Nothing
        End If
        Dim converter As ComponentModel.TypeConverter
        converter = ComponentModel.TypeDescriptor.GetConverter(returnType)
        If myObj.GetType Is returnType Then Return myObj
        If returnType Is GetType(String) AndAlso converter.CanConvertFrom(GetType(String)) Then
            Return converter.ConvertFromInvariantString(Convert.ToString(myObj))
        ElseIf converter.CanConvertFrom(myObj.GetType) Then
            Return converter.ConvertFrom(myObj)
        ElseIf GetType(IConvertible).IsAssignableFrom(returnType) Then
            Return (CType(myObj, IConvertible)).ToType(returnType, Nothing)
        ElseIf returnType Is GetType(Type) Then
            Return Nothing
        Else
            Return Activator.CreateInstance(returnType)
        End If
    End Function

End Class
