Namespace Root.CodeGen

   ''' <summary>
   ''' Describes one parameter of a generated method. DataType holds the type name exactly as it
   ''' will be written into the code.
   ''' </summary>
   Public Class VBParameter
      Public Sub New(ByVal p_name As String, ByVal p_dataType As String)
         Me.Name = p_name
         Me.DataType = p_dataType
      End Sub


      ''' <summary>
      ''' The full type name is always used here, so System.Int32 with isNullable gives "Nullable(Of
      ''' System.Int32)".
      ''' </summary>
      Public Sub New(ByVal p_name As String, ByVal p_dataType As System.Type, ByVal isNullable As Boolean)
         Me.New(p_name, p_dataType, True, isNullable)
      End Sub

      ''' <summary>
      ''' Constructors for a paremeter given a System.Type object inicating the data type of the parameter.
      ''' </summary>
      Public Sub New(ByVal p_name As String, ByVal p_dataType As System.Type, ByVal includeFullTypeName As Boolean, ByVal isNullable As Boolean)
         Me.Name = p_name
         Me.DataType = VBUtility.ConvertDataTypeToString(p_dataType, includeFullTypeName, isNullable)
      End Sub

      ''' <summary>
      ''' Constructor for optional paramters.
      ''' </summary>
      ''' <param name="p_optionalDefaultLiteralValue">The value, as a string used to define an optional parameter, eg, "Nothing", "0", "-1", etc.</param>
      ''' <remarks>Just provides a little convenience.</remarks>
      Public Sub New(ByVal p_name As String, ByVal p_dataType As String, ByVal p_optionalDefaultLiteralValue As String)
         Me.Name = p_name
         Me.DataType = p_dataType
         Me.IsOptional = True
         Me.OptionalDefaultLiteralValue = p_optionalDefaultLiteralValue
      End Sub

      Public Property Name As String
      Public Property DataType As String
      Public Property IsOptional As Boolean
      Public Property OptionalDefaultLiteralValue As String


   End Class

End Namespace
