' Maps .NET types, or short type names, to ADO.NET DbType values, and names back to System.Type,
' for typing search parameters. The Type overload accepts nullable wrappers and unwraps enums to
' their underlying type. The String overloads match only a type's short Name, such as "Int32" or
' "Byte[]", with no nullable or enum handling. A type that no branch recognises gives
' DbType.Object or GetType(Object) rather than an exception.
Namespace Search
Public Class DBTypeConverter

  ''' <summary>
  ''' Tests compare Type objects by reference, in order, and the first match wins. A Nullable(Of T)
  ''' of a listed T maps like T, so Integer? gives Int32. An enum recurses on its underlying type,
  ''' so an enum declared As Byte gives Byte. A nullable enum is neither listed nor IsEnum, so it
  ''' falls through to Object.
  ''' </summary>
  Public Shared Function ConvertToDbType(type As Type) As DbType

    If (type Is GetType(String)) Then
      Return DbType.String
    ElseIf (type Is GetType(System.Guid) OrElse type Is GetType(System.Nullable(Of Guid))) Then
      Return DbType.Guid
    ElseIf (type Is GetType([DateTime]) OrElse type Is GetType([DateTime]) OrElse type Is GetType(Nullable(Of DateTime))) Then
      Return DbType.DateTime
    ElseIf (type Is GetType([Boolean]) OrElse type Is GetType(Nullable(Of [Boolean]))) Then
      Return DbType.Boolean
    ElseIf (type Is GetType([Byte]) OrElse type Is GetType(Nullable(Of Byte))) Then
      Return DbType.[Byte]
    ElseIf (type Is GetType(Integer) OrElse type Is GetType(Nullable(Of Integer))) Then
      Return DbType.[Int32]
    ElseIf (type Is GetType(Decimal) OrElse type Is GetType(Nullable(Of Decimal))) Then
      Return DbType.[Decimal]
    ElseIf (type.IsEnum) Then
      'This handles the case of an enum passed in
      Return ConvertToDbType([Enum].GetUnderlyingType(type))
    ElseIf (type Is GetType(Byte())) Then
      Return DbType.Binary
    ElseIf (type Is GetType([Int16]) OrElse type Is GetType(Nullable(Of [Int16]))) Then
      Return DbType.[Int16]
    ElseIf (type Is GetType([Single]) OrElse type Is GetType(Nullable(Of [Single]))) Then
      Return DbType.[Single]
    ElseIf (type Is GetType([Double]) OrElse type Is GetType(Nullable(Of [Double]))) Then
      Return DbType.[Double]
    ElseIf (type Is GetType([Int64]) OrElse type Is GetType(Nullable(Of [Int64]))) Then
      Return DbType.[Int64]
    Else
      ' Char, SByte, the unsigned integers, TimeSpan, DateTimeOffset and any class other than
      ' String and Byte() end here.
      Return DbType.[Object]
    End If

  End Function

#Region "Validation"
  ''' <summary>
  ''' Compares against Type.Name text, so "Int32" matches while "Integer" and "System.Int32" fall
  ''' through to Object.
  ''' </summary>
  Public Shared Function ConvertToDbType(type As String) As DbType
    If type = GetType([String]).Name Then
      Return DbType.[String]
    ElseIf type = GetType(Guid).Name Then
      Return DbType.Guid
    ElseIf type = GetType([DateTime]).Name OrElse type = GetType([DateTime]).Name Then
      Return DbType.DateTime
    ElseIf type = GetType([Boolean]).Name Then
      Return DbType.Boolean
    ElseIf type = GetType([Byte]).Name Then
      Return DbType.[Byte]
    ElseIf type = GetType(Integer).Name Then
      Return DbType.[Int32]
    ElseIf type = GetType(Decimal).Name Then
      Return DbType.[Decimal]
    ElseIf type = GetType(Byte()).Name Then
      Return DbType.Binary
    ElseIf type = GetType([Int16]).Name Then
      Return DbType.[Int16]
    ElseIf type = GetType([Single]).Name Then
      Return DbType.[Single]
    ElseIf type = GetType([Double]).Name Then
      Return DbType.[Double]
    ElseIf type = GetType([Int64]).Name Then
      Return DbType.[Int64]
    Else
      Return DbType.[Object]
    End If

  End Function

  ''' <summary>
  ''' Uses the same name list and order as ConvertToDbType(String) but returns the System.Type; an
  ''' unknown name yields GetType(Object).
  ''' </summary>
  Public Shared Function ConvertToSystemType(type As String) As System.Type
    If type = GetType([String]).Name Then
      Return GetType([String])
    ElseIf type = GetType(Guid).Name Then
      Return GetType(Guid)
    ElseIf type = GetType([DateTime]).Name OrElse type = GetType([DateTime]).Name Then
      Return GetType([DateTime])
    ElseIf type = GetType([Boolean]).Name Then
      Return GetType([Boolean])
    ElseIf type = GetType([Byte]).Name Then
      Return GetType([Byte])
    ElseIf type = GetType(Integer).Name Then
      Return GetType(Integer)
    ElseIf type = GetType(Decimal).Name Then
      Return GetType(Decimal)
    ElseIf type = GetType(Byte()).Name Then
      Return GetType(Byte())
    ElseIf type = GetType([Int16]).Name Then
      Return GetType([Int16])
    ElseIf type = GetType([Single]).Name Then
      Return GetType([Single])
    ElseIf type = GetType([Double]).Name Then
      Return GetType([Double])
    ElseIf type = GetType([Int64]).Name Then
      Return GetType([Int64])
    Else
      Return GetType([Object])
    End If

  End Function

  ''' <summary>
  ''' A VB Select Case never falls through. Each empty Case for an integral DbType matches, leaves
  ''' the Select with nothing done, and reaches Return True. Only Case Else returns False, so
  ''' Decimal and Double count as not whole.
  ''' </summary>
  Public Shared Function IsWholeNumber(checkType As DbType) As Boolean
    Select Case checkType
      Case DbType.[Byte]
      Case DbType.[Int16]
      Case DbType.[Int32]
      Case DbType.[Int64]
      Case DbType.[SByte]
      Case DbType.[UInt16]
      Case DbType.[UInt32]
      Case DbType.[UInt64]
      Case Else
        Return False
    End Select
    Return True
  End Function

#End Region
End Class
End Namespace
