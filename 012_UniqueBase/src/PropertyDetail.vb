' Holds one typed property value on top of BasePropertyDetail. Writes go through the Value setter,
' which stores the value and then runs any attached validator. SetProperty adds a push onto
' NLevelEdits after the write succeeds. ObjectValue gives untyped access to the same value. The
' IConvertible members convert the current value through ConversionHelp.GetTFromObject, so the
' instance can be passed where an IConvertible is expected.
Imports System.ComponentModel
Imports System.Reflection
Imports Unique.Base.Validation
Imports Unique.Base.Core
Imports Unique.Utilities

<Serializable()> _
Public Class PropertyDetail(Of DataType)
    Inherits BasePropertyDetail
    Implements IConvertible

    Private _value As DataType

    ''' <summary>
    ''' Overridable, so every write path here (LoadProperty, SetProperty, ObjectValue) runs a
    ''' derived class's setter.
    ''' </summary>
    Public Overridable Property Value() As DataType
        Get
            Return _value
        End Get
        Set(value As DataType)

            ' The assignment happens before validation, so if Validate throws, the new value stays
            ' in _value.
            _value = value

            If Not Validator Is Nothing Then
                ' Validator must be a Validator(Of DataType) for this type argument, or DirectCast
                ' throws InvalidCastException.
                DirectCast(Validator, Validator(Of DataType)).Validate(value)
            End If
        End Set
    End Property


    Public Sub LoadProperty(value As DataType)
        Me.Value = value
    End Sub


    ''' <summary>
    ''' NLevelEdits.Push runs only if LoadProperty returns without throwing, so a value that fails
    ''' validation is stored but not pushed.
    ''' </summary>
    Friend Sub SetProperty(value As DataType)
        LoadProperty(value)
        NLevelEdits.Push(value)
    End Sub


    Friend Function ReadProperty() As DataType
        Return Me.Value
    End Function

    Friend Function GetProperty() As DataType
        Return ReadProperty()
    End Function

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(DataType)
        End Get
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Friend Overrides Property ObjectValue() As Object
        Get
            Return Value
        End Get
        Set(ByVal value As Object)
            ' DirectCast only accepts an object of type DataType, or Nothing, which becomes
            ' DataType's default value; other types throw InvalidCastException instead of being
            ' converted.
            Me.Value = DirectCast(value, DataType)
        End Set
    End Property

    Public Sub New(propName As String, transferName As String)
        ' The transfer name is also used as the column name.
        Me.New(propName, transferName, transferName)
    End Sub

    Public Sub New(propName As String, transferName As String, p_columnName As String)
        MyBase.New(propName, transferName, p_columnName)

    End Sub

#Region "IConvertible Interface"
    Protected Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
        ' Reports the code for the type argument, not for the current value; for example, Integer
        ' gives TypeCode.Int32, and a class type gives TypeCode.Object.
        Return Type.GetTypeCode(GetType(DataType))
    End Function

    ''' <summary>
    ''' These conversions ignore provider, and they are reachable only through an IConvertible
    ''' reference or from a derived class.
    ''' </summary>
    Protected Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
        Return ConversionHelp.GetTFromObject(Of Boolean)(Value)
    End Function

    Protected Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
        Return ConversionHelp.GetTFromObject(Of Byte)(Value)
    End Function

    Protected Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
        Return ConversionHelp.GetTFromObject(Of Char)(Value)
    End Function

    Protected Function ToDateTime(provider As IFormatProvider) As DateTime Implements IConvertible.ToDateTime
        Return ConversionHelp.GetTFromObject(Of DateTime)(Value)
    End Function

    Protected Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
        Return ConversionHelp.GetTFromObject(Of Decimal)(Value)
    End Function

    Protected Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
        Return ConversionHelp.GetTFromObject(Of Double)(Value)
    End Function

    Protected Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
        Return ConversionHelp.GetTFromObject(Of Short)(Value)
    End Function

    Protected Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
        Return ConversionHelp.GetTFromObject(Of Integer)(Value)
    End Function

    Protected Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
        Return ConversionHelp.GetTFromObject(Of Long)(Value)
    End Function

    Protected Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
        Return ConversionHelp.GetTFromObject(Of SByte)(Value)
    End Function

    Protected Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
        Return ConversionHelp.GetTFromObject(Of Single)(Value)
    End Function

    Public Overrides Function ToString() As String
        Return Me._ToString
    End Function

    ''' <summary>
    ''' Both ToString overloads go through _ToString, so one override in a derived class changes
    ''' both.
    ''' </summary>
    Private Overloads Function ToString(provider As IFormatProvider) As String Implements IConvertible.ToString
        Return Me._ToString
    End Function

    Protected Overridable Function _ToString() As String
        Return ConversionHelp.GetTFromObject(Of String)(Value)
    End Function

    Protected Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
        ' Finds the public static GetTFromObject overload that takes one Object parameter, then
        ' closes it over conversionType; errors raised inside the call arrive wrapped in
        ' TargetInvocationException.
        Dim d As MethodInfo = GetType(ConversionHelp).GetMethod("GetTFromObject", BindingFlags.Static Or BindingFlags.Public, Nothing, New Type() {GetType(Object)}, Nothing)
        d = d.MakeGenericMethod(New Type() {conversionType})
        Return d.Invoke(Nothing, New Object() {Value})
    End Function

    Protected Function ToUInt16(provider As IFormatProvider) As UInt16 Implements IConvertible.ToUInt16
        Return ConversionHelp.GetTFromObject(Of UInt16)(Value)
    End Function

    Protected Function ToUInt32(provider As IFormatProvider) As UInt32 Implements IConvertible.ToUInt32
        Return ConversionHelp.GetTFromObject(Of UInt32)(Value)
    End Function

    Protected Function ToUInt64(provider As IFormatProvider) As UInt64 Implements IConvertible.ToUInt64
        Return ConversionHelp.GetTFromObject(Of UInt64)(Value)
    End Function

#End Region
End Class
