''' <summary>
''' Class to handle datareader values being returned from Database Queries, Stored Procedures and Functions
''' </summary>
''' <remarks></remarks>
Public Class IsItDBNull
    ''' <summary>
    ''' Turns a reader value into GUID text; DBNull and Guid.Empty both give an empty string before
    ''' quoting is considered.
    ''' </summary>
    Public Shared Function GetGuidToStringOrNull(ByVal obj As Object, ByVal AddQuotes As Boolean) As String
        Dim returnValue As String = String.Empty
        If IsDBNull(obj) = False AndAlso DirectCast(obj, Guid) <> Guid.Empty Then
            returnValue = DirectCast(obj, Guid).ToString
        End If
        ' With AddQuotes a real GUID comes back wrapped in single quotes and an empty result
        ' becomes the bare word NULL, ready for SQL text; without AddQuotes the empty string is
        ' returned as is.
        If AddQuotes = True AndAlso returnValue.ToString.Trim <> String.Empty Then
            returnValue = "'" & returnValue & "'"
        ElseIf AddQuotes = True Then
            returnValue = "NULL"
        End If
        Return returnValue
    End Function
    ''' <summary>
    ''' Returns Nothing when Guid.Empty
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGuid(ByVal obj As Object) As Guid
        ' DBNull maps to Guid.Empty, so a caller cannot tell a null column from a stored empty
        ' GUID.
        If IsDBNull(obj) = False AndAlso DirectCast(obj, Guid) <> Guid.Empty Then
            Return DirectCast(obj, Guid)
        Else
            Return Guid.Empty
        End If
    End Function
    ''' <summary>
    ''' Returns Nullable(Of Guid)
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <param name="isNullable"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetNullableGuid(ByVal obj As Object, Optional ByVal isNullable As Boolean = False) As Nullable(Of Guid)
        ' Starts with no value and keeps none unless one of the branches below assigns it.
        Dim returnValue As Nullable(Of Guid)
        Try
            ' Reads obj as text through GuidHelper first; if that throws, obj is cast straight to
            ' Guid instead.
            returnValue = GuidHelper.TryCastGuid(CStr(obj))
        Catch oEx As Exception
            Try
                ' A cast that yields Guid.Empty leaves returnValue without a value, so the caller
                ' gets an empty Nullable rather than Guid.Empty.
                If DirectCast(obj, Guid) <> Guid.Empty Then
                    returnValue = DirectCast(obj, Guid)
                End If
            Catch ex As Exception
                ' Only when both conversions throw does the result carry Guid.Empty.
                returnValue = Guid.Empty
            End Try
        End Try

        Return returnValue
    End Function
    Public Shared Function GetDate(ByVal obj As Object) As Date
        ' For a Date function, Return Nothing gives the default Date, not a null reference; the
        ' numeric getters below likewise turn Nothing into 0.
        If IsDBNull(obj) = False Then
            Return CType(obj, Date)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Maps DBNull to Nothing so callers can test the result with Is Nothing.
    ''' </summary>
    Public Shared Function GetObject(ByVal obj As Object) As Object
        If IsDBNull(obj) = False Then
            Return obj
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' DBNull reads as False, so a null column and a false column look the same.
    ''' </summary>
    Public Shared Function GetBoolean(ByVal obj As Object) As Boolean
        If IsDBNull(obj) = False Then
            Return CType(obj, Boolean)
        Else
            Return False
        End If
    End Function
    Public Shared Function GetByte(ByVal obj As Object) As Byte
        If IsDBNull(obj) = False Then
            Return CType(obj, Byte)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' A byte array is a reference type, so here DBNull really does come back as Nothing.
    ''' </summary>
    Public Shared Function GetByteArray(ByVal obj As Object) As Byte()
        If IsDBNull(obj) = False Then
            Return DirectCast(obj, Byte())
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' The integer getters convert with CType, so a boxed value of another numeric type is
    ''' converted and one outside the target range throws.
    ''' </summary>
    Public Shared Function GetInteger(ByVal obj As Object) As Integer
        If IsDBNull(obj) = False Then
            Return CType(obj, Integer)
        Else
            Return Nothing
        End If
    End Function
    Public Shared Function GetInt16(ByVal obj As Object) As Int16
        If IsDBNull(obj) = False Then
            Return CType(obj, Int16)
        Else
            Return Nothing
        End If
    End Function
    Public Shared Function GetInt32(ByVal obj As Object) As Int32
        If IsDBNull(obj) = False Then
            Return CType(obj, Int32)
        Else
            Return Nothing
        End If
    End Function
    Public Shared Function GetInt64(ByVal obj As Object) As Int64
        If IsDBNull(obj) = False Then
            Return CType(obj, Int64)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Both DBNull and Nothing are treated as an empty string.
    ''' </summary>
    Public Shared Function GetString(ByVal obj As Object, Optional ByVal bQuotes As Boolean = False) As String
        Dim returnValue As String = String.Empty

        If IsDBNull(obj) = False AndAlso obj IsNot Nothing Then
            returnValue = CType(obj, String)
        Else
            returnValue = String.Empty
        End If
        If bQuotes = True Then
            ' Doubles embedded quotes and wraps the text: O'Neil becomes 'O''Neil', and a null
            ' value becomes two quotes.
            returnValue = "'" & returnValue.Replace("'", "''") & "'"
        End If
        Return returnValue
    End Function
    Public Shared Function GetChar(ByVal obj As Object) As Char
        If IsDBNull(obj) = False Then
            Return CType(obj, Char)
        Else
            Return CType(String.Empty, Char)
        End If
    End Function
    ''' <summary>
    ''' Double and Decimal both fall back to zero on DBNull.
    ''' </summary>
    Public Shared Function GetDouble(ByVal obj As Object) As Double
        If IsDBNull(obj) = False Then
            Return CType(obj, Double)
        Else
            Return 0.0
        End If
    End Function
    Public Shared Function GetDecimal(ByVal obj As Object) As Decimal
        Dim returnValue As Decimal
        If IsDBNull(obj) = False Then
            returnValue = CType(obj, Decimal)
        Else
            returnValue = 0D
        End If
        Return returnValue
    End Function

End Class
