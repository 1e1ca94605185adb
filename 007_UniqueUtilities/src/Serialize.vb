Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Turns objects and ModelStates into bytes and back with the binary formatter. A ModelState may
''' be compressed by CompressionHelper; DeserializeModelState reads either form.
''' </summary>
Public Class Serialize

    Public Function SerializeBinary(ByVal obj As Object) As Byte()
        Using ms As New MemoryStream()
            Dim bf As New BinaryFormatter()
            bf.Serialize(ms, obj)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' With a binder (e.g. an AllowedTypesBinder), a type in the bytes that the binder refuses throws
    ''' SerializationException before it is built.
    ''' </summary>
    Public Function DeserializeBinary(ByVal bytes As Byte(), Optional ByVal binder As SerializationBinder = Nothing) As Object
        Using ms As New MemoryStream(bytes)
            Dim bf As New BinaryFormatter()
            bf.Binder = binder
            Return bf.Deserialize(ms)
        End Using
    End Function

    Public Function SerializeModelState(ByVal p_modelState As ModelState, ByVal compress As Boolean) As Byte()
        Dim bytes As Byte() = SerializeBinary(p_modelState)
        If Not compress Then Return bytes
        Return CompressionHelper.Compress(bytes)
    End Function

    Public Function DeserializeModelState(ByVal bytes As Byte()) As ModelState
        ' GZip data starts with 1F 8B; anything else is the plain binary form.
        If bytes.Length > 1 AndAlso bytes(0) = &H1F AndAlso bytes(1) = &H8B Then
            bytes = CompressionHelper.Decompress(bytes)
        End If
        Return DirectCast(DeserializeBinary(bytes), ModelState)
    End Function
End Class

''' <summary>
''' Admits in binary-formatted bytes only the given types (and types derived from them) and the plain framework
''' types their binary form holds: primitives, strings, Guid, Decimal, DateTime, TimeSpan, Version, DBNull, enums,
''' and arrays, lists and nullables of admitted types. Any other type throws SerializationException.
''' </summary>
Public Class AllowedTypesBinder
    Inherits SerializationBinder

    Private ReadOnly m_allowedTypes As Type()

    Public Sub New(ByVal ParamArray allowedTypes As Type())
        m_allowedTypes = allowedTypes
    End Sub

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim t As Type = Type.GetType(typeName & ", " & assemblyName, False)
        If t Is Nothing OrElse Not IsAllowed(t) Then Throw New SerializationException("The type '" & typeName & "' is not allowed here.")
        Return t
    End Function

    Private Function IsAllowed(ByVal t As Type) As Boolean
        If t.IsArray Then Return IsAllowed(t.GetElementType())
        If t.IsGenericType AndAlso (t.GetGenericTypeDefinition() Is GetType(List(Of )) OrElse t.GetGenericTypeDefinition() Is GetType(Nullable(Of ))) Then
            Return t.GetGenericArguments().All(AddressOf IsAllowed)
        End If
        ' DBNull is written as a UnitySerializationHolder.
        If t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(Object) OrElse t Is GetType(String) OrElse t Is GetType(Guid) OrElse t Is GetType(Decimal) OrElse
           t Is GetType(DateTime) OrElse t Is GetType(TimeSpan) OrElse t Is GetType(System.Version) OrElse t.FullName = "System.UnitySerializationHolder" Then Return True
        Return m_allowedTypes.Any(Function(a) a.IsAssignableFrom(t))
    End Function
End Class
