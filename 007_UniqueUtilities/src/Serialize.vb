Imports System.IO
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

    Public Function DeserializeBinary(ByVal bytes As Byte()) As Object
        Using ms As New MemoryStream(bytes)
            Dim bf As New BinaryFormatter()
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
