Imports System.Net.Sockets
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Wraps an object with an object reference to it, so that references to this object can point to it.
''' This allows the underlying object to be swapped out with just a change of the ByRefObject.Value instead of a whole new object
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class ByRefObject

#Region "Member variables"

    Private m_Value As Object
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Creates a new ByRefObject with the given underlying value
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(initialValue As Object)
        m_Value = initialValue
    End Sub

    ''' <summary>
    ''' Creates a new ByRefObject with a null underlying value
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        m_Value = Nothing
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets or sets the current underlying value source
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Value() As Object
        Get
            Value = Me.m_Value
        End Get
        Set(ByVal value As Object)
            ' Every holder of this ByRefObject sees the new value without its own reference
            ' changing.
            Me.m_Value = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Creates a Chunker object, so that data can be divided into several chunks and send through a limited Stream.
''' Also the chunks can easily be combined again.
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class Chunker
    Private m_id As Guid
    Private m_data As Byte()
    Private m_order As Integer
    Private m_total As Integer

    Public Sub New(id As Guid, data As Byte(), order As Integer, total As Integer)
        Me.m_id = id
        ' The array is kept by reference, so changes made through Data alter this chunk.
        Me.m_data = data
        Me.m_order = order
        Me.m_total = total
    End Sub

    Public ReadOnly Property ID() As String
        Get
            ID = m_id.ToString
        End Get
    End Property

    Public ReadOnly Property Data() As Byte()
        Get
            Data = Me.m_data
        End Get
    End Property

    Public ReadOnly Property Order() As Integer
        Get
            Order = Me.m_order
        End Get
    End Property

    Public ReadOnly Property Total() As Integer
        Get
            Total = Me.m_total
        End Get
    End Property

    Public Const MAX_REQUEST_LENGTH_OVERHEAD As Integer = 100
    Private Shared m_ChunkSize As Integer = -1
    Public Shared Property ChunkSize() As Integer
        Get
            Return 3000000 'This is about 3mb. Under this size the max request limit was not exceeded.
        End Get
        Set(ByVal value As Integer)
            m_ChunkSize = value
        End Set
    End Property

End Class

''' <summary>
''' Creates a GZip compressed or de-compressed byte array
''' </summary>
''' <remarks></remarks>
Public Class CompressionHelper
    Private Sub New()

    End Sub
    ''' <summary>
    ''' Create a new GZip Compressed array of bytes
    ''' </summary>
    ''' <param name="bytesToCompress"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Compress(ByVal bytesToCompress As Byte()) As Byte()
        Dim ms As New System.IO.MemoryStream()
        ' leaveOpen is True so disposing the compressor does not close ms before its bytes are
        ' copied out.
        Dim ds As New System.IO.Compression.GZipStream(ms, System.IO.Compression.CompressionMode.Compress, True)
        ds.Write(bytesToCompress, 0, bytesToCompress.Length)
        ' The GZip footer is written only when the compressor is disposed, so this must happen
        ' before the stream is read back.
        ds.Dispose()
        ms.Position = 0
        ' A VB array bound is the upper index, so this array is one byte longer than the
        ' stream. For example, a 20-byte stream gives 21 bytes, the last always zero.
        ' Decompress depends on this extra byte.
        Dim ret As Byte() = New Byte(CInt(ms.Length)) {}
        ms.Read(ret, 0, ret.Length)
        ms.Dispose()
        Return ret
    End Function

    ''' <summary>
    ''' Try create a compressed form, if taking into account the overhead is smaller, then return the compressed form otherwise return the original
    ''' </summary>
    ''' <param name="bytesToCompress"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TryCompress(ByVal bytesToCompress As Byte()) As Byte()
        'only return the compressed form if its actually smaller than the normal, otherwise return the original
        Dim tryRes As Byte() = CompressionHelper.Compress(bytesToCompress)
        ' Equal lengths return the original. Either form comes back with no marker, so callers
        ' must know separately whether to decompress.
        If tryRes.Length < bytesToCompress.Length Then Return tryRes
        Return bytesToCompress
    End Function

    ''' <summary>
    ''' Decompress a GZip compressed array of bytes into an uncompressed form
    ''' </summary>
    ''' <param name="bytesToDecompress"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Decompress(ByVal bytesToDecompress As Byte()) As Byte()
        Dim buffer2 As Byte()
        Using ms As New System.IO.MemoryStream(bytesToDecompress)
            Using s As System.IO.Compression.GZipStream = New System.IO.Compression.GZipStream(ms, System.IO.Compression.CompressionMode.Decompress)
                Dim buffer As Byte() = New Byte(3) {}
                ' Compress output carries one extra zero byte after the GZip footer, so the
                ' 4-byte uncompressed size sits at Length - 5 rather than Length - 4. Input
                ' not produced by Compress is read one byte off.
                ms.Position = ms.Length - 5
                ms.Read(buffer, 0, 4)
                ' BitConverter uses machine byte order. The GZip size field is little-endian,
                ' which matches on Windows.
                Dim length As Integer = BitConverter.ToInt32(buffer, 0)
                ms.Position = 0

                buffer2 = New Byte(length - 1) {}
                Dim offset As Integer = 0
                While offset < length
                    Dim n As Integer = s.Read(buffer2, offset, length - offset)
                    If n = 0 Then Exit While
                    offset += n
                End While
            End Using
        End Using
        Return buffer2
    End Function
End Class


''' <summary>
''' Provides conversion methods regards binary image formats. 
''' An generic image format is used a sort of bridge between formats. Conversion from
''' an format to another format is only done via an image format.
''' So if 3 image formats are used A, B and C it is necessary to use: A to Image converted to B, to image, converted to C, etc.
''' </summary>
''' <remarks></remarks>
Public Class ImageConverter

#Region "Methodes"

    Public Shared Function ImageFromByteArray(ByVal imageBytes() As Byte) As Image
        Dim ms As New System.IO.MemoryStream(imageBytes, 0, imageBytes.Length)
        ms.Write(imageBytes, 0, imageBytes.Length)
        ' The stream is not disposed because an Image read by FromStream needs its stream open
        ' for as long as the image is used. An empty array makes FromStream throw.
        Return System.Drawing.Image.FromStream(ms)
    End Function

#End Region

End Class

''' <summary>
''' A collection used to stored a group of fields to describes the field definasion for a database table or view.
''' </summary>
''' <example>
'''    Dim nfields As New Utilities.DBFieldCollection
'''<br></br>
'''    nfields.AddItem(New DBField("productname", "Product", GetType(System.String)))
'''<br></br>
'''    nfields.Add(New DBField("quantity", "Order Quantity", GetType(System.Int32), False), "Total Quantity", DBField.SqlAggregateType.AggregateSum, "-")
'''</example>
''' <remarks></remarks> 
''' <seealso cref="DBField"></seealso>
Public Class DBFieldCollection
    Inherits System.Collections.Generic.List(Of DBField)

    ReadOnly Property All As DBField()
        Get
            ' The result is a new array, so fields added afterwards do not appear in it.
            Dim RetValues As New System.Collections.Generic.List(Of DBField)
            For Each item As DBField In Me
                RetValues.Add(item)
            Next
            Return RetValues.ToArray
        End Get
    End Property

#Region "Constructors and Dispose"

    Public Sub New()

    End Sub
#End Region

#Region "Methods"

    Private m_collectionSyncronized As Boolean
    Sub SyncronizeFields(ByVal dt As DataTable)
        For Each myDBField As DBField In Me
            ' Fields already synchronised are skipped, so a repeated call only touches new
            ' ones.
            If Not myDBField.IsSyncronized Then
                myDBField.SyncronizeWithDataTable(dt)
            End If
        Next
        ' The flag is set even for an empty collection. Fields added later do not clear it.
        m_collectionSyncronized = True
    End Sub

    ''' <summary>
    ''' The table the collection's fields belong to, read from the first field; empty for an empty
    ''' collection.
    ''' </summary>
    ReadOnly Property TableName As String
        Get
            If Me.Count = 0 Then Return String.Empty
            Return Me(0).TableName
        End Get
    End Property

    ReadOnly Property IsSyncronized As Boolean
        Get
            IsSyncronized = Me.m_collectionSyncronized
        End Get
    End Property

    Default Overloads ReadOnly Property Item(ByVal nameInView As String) As DBField
        Get
            Item = Item_GetByName(nameInView)
        End Get
    End Property

    Private Function Item_GetByName(ByVal nameInView As String) As DBField
        For Each mItem As DBField In Me
            ' The lookup ignores case and returns Nothing when no field matches. Contains
            ' below compares with exact case.
            If LCase(mItem.NameInView) = LCase(nameInView) Then Return mItem
        Next
        Return Nothing
    End Function

    Function ToDictionary() As Dictionary(Of String, DBField)
        Dim RetVal As New Dictionary(Of String, DBField)
        For Each mField As DBField In Me
            ' Dictionary.Add throws on a duplicate NameInView. Its default comparer is
            ' case-sensitive, so names differing only in case are both kept.
            RetVal.Add(mField.NameInView, mField)
        Next
        Return RetVal
    End Function

    Public Function AddItem(ByVal item As DBField) As DBField
        MyBase.Add(item)
        Return item
    End Function

    Function AddMatchForView(ByVal value As DBField) As DBField
        ' Calling Add resets the aggregate to None and the null replacement text to Nothing.
        Return Add(value, value.NameInView)
    End Function

    Overloads Function Add(ByVal value As DBField, ByVal newNameInView As String, Optional ByVal aggregateType As DBField.SqlAggregateType = DBField.SqlAggregateType.None, Optional ByVal ReplacementTextForNullValue As String = Nothing, Optional ByVal NewDataType As Type = Nothing) As DBField
        ' The passed DBField itself is changed, so every other holder of that instance sees
        ' the new name, aggregate and null text. The data type is changed only when
        ' NewDataType is given.
        value.NameInView = newNameInView
        value.SqlAggregateTypeValue = aggregateType
        value.ReplacementTextForNullValue = ReplacementTextForNullValue
        If NewDataType IsNot Nothing Then
            value.DataType = NewDataType
        End If
        MyBase.Add(value)
        Return value
    End Function

    Sub AddWithoutRelationship(ByVal value As DBField, ByVal newNameInView As String, Optional ByVal aggregateType As DBField.SqlAggregateType = DBField.SqlAggregateType.None, Optional ByVal ReplacementTextForNullValue As String = Nothing)
        value.NameInView = newNameInView
        value.SqlAggregateTypeValue = aggregateType
        value.ReplacementTextForNullValue = ReplacementTextForNullValue
        ' Clearing these detaches the field from lookups. The data type is left as it is.
        value.Relationship = Nothing
        value.DropdownManager = Nothing
        MyBase.Add(value)
    End Sub

    Function Contains(ByVal fieldName As String) As Boolean
        For Each myField As DBField In Me
            If myField.NameInView = fieldName Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' A new collection holding the same DBField instances, so adding or removing fields in one
    ''' collection leaves the other as it is.
    ''' </summary>
    Function Clone() As DBFieldCollection
        Dim copy As New DBFieldCollection
        copy.AddRange(Me)
        Return copy
    End Function

#End Region

End Class
