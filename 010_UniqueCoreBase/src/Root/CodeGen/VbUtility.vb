Namespace Root.CodeGen

   ''' <summary>
   ''' Turns a System.Type into Visual Basic type syntax for generated code.
   ''' </summary>
   Public Class VBUtility
      Public Shared Function ConvertDataTypeToLongString(ByVal dataType As System.Type, ByVal isNullable As Boolean) As String
         Dim strUseType As String

         If dataType.IsGenericType Then
            ' Generic types are written as Name(Of Arg1, Arg2) rather than the
            ' Name`2[[...]] form of FullName.
            strUseType = dataType.GetGenericTypeDefinition().FullName
            Dim tickIndex As Integer = strUseType.IndexOf("`"c)
            If tickIndex >= 0 Then
               strUseType = strUseType.Substring(0, tickIndex)
            End If
            Dim typeArgs As System.Type() = dataType.GetGenericArguments()
            strUseType &= "(Of "
            For i As Integer = 0 To typeArgs.Length - 1
               If i > 0 Then
                  strUseType &= ", "
               End If
               strUseType &= ConvertDataTypeToLongString(typeArgs(i), False)
            Next
            strUseType &= ")"
         Else
            strUseType = dataType.FullName
         End If

         ' Nested types show up as Outer+Inner in FullName. Visual Basic expects Outer.Inner.
         strUseType = Replace(strUseType, "+", ".")
         ' Array brackets become Visual Basic parentheses, so "System.Int32[]" becomes
         ' "System.Int32()".
         strUseType = Replace(strUseType, "[]", "()")

         If isNullable Then
            strUseType = MakeTypeNameNullable(strUseType)
         End If

         Return strUseType
      End Function

      Private Shared Function MakeTypeNameNullable(ByVal nameOfType As String) As String
         ' GetType(System.Nullable) is the non-generic helper class, so its Name is plain
         ' "Nullable". The result looks like "Nullable(Of Int32)".
         Return GetType(System.Nullable).Name & "(Of " & nameOfType & ")"
      End Function

      Public Shared Function ConvertDataTypeToString(ByVal dataType As System.Type, ByVal includeFullTypeName As Boolean, ByVal isNullable As Boolean) As String
         If includeFullTypeName Then
            Return ConvertDataTypeToLongString(dataType, isNullable)
         Else
            Return ConvertDataTypeToShortString(dataType, isNullable)
         End If
      End Function

      ''' <summary>
      ''' Given an assembly-qualified type, returns the name of the type (Name property).
      ''' </summary>
      ''' <param name="dataType">The type from which to extract the Name property.</param>
      ''' <returns>The Name property of the type</returns>
      ''' <remarks>Unlike the Name property, this method handles array types.</remarks>
      Public Shared Function ConvertDataTypeToShortString(ByVal dataType As System.Type, ByVal isNullable As Boolean) As String
         Dim strUseType As String

         strUseType = dataType.Name

         strUseType = Replace(strUseType, "+", ".")
         strUseType = Replace(strUseType, "[]", "()")

         If isNullable Then
            strUseType = MakeTypeNameNullable(strUseType)
         End If

         Return strUseType
      End Function


   End Class

End Namespace
