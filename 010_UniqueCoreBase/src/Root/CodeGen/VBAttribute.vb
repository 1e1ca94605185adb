' Builds attribute descriptions for generated Visual Basic code: each holds an attribute name and
' its argument strings. Instances come only from the shared factory functions, because the
' constructor is private. The name comes from a standard-attribute enum value, a plain string, or
' the runtime type of an attribute instance. For the type-based factories, FixAttributeClassName
' trims the type name to the short form used in attribute syntax.
Imports Unique.Utilities.StringManip

Namespace Root.CodeGen

   ''' <summary>
   ''' Represents an attribute declaration.
   ''' </summary>
   Public Class VBAttribute

      ''' <summary>
      ''' Private so that every instance goes through a factory and receives a name.
      ''' </summary>
      Private Sub New()
      End Sub

      ''' <summary>
      ''' Creates an attribute known to the VBCodeHelper.StandardAttribute enumeration.
      ''' </summary>
      Public Shared Function NewStandard(ByVal p_attribute As VBCodeHelper.StandardAttribute, ByVal ParamArray args() As String) As VBAttribute
         Dim objNewInstance As VBAttribute

         objNewInstance = New VBAttribute
         ' The enum member's name is used as the attribute name.
         objNewInstance.AttributeName = p_attribute.ToString
         objNewInstance.Params = args
         Return objNewInstance
      End Function

      Public Shared Function NewByName(ByVal p_attributeName As String, ByVal ParamArray p_args() As String) As VBAttribute
         Dim objNewInstance As VBAttribute

         objNewInstance = New VBAttribute
         objNewInstance.AttributeName = p_attributeName
         objNewInstance.Params = p_args
         Return objNewInstance
      End Function

      Public Shared Function NewByClassFullName(ByVal p_attributeClass As System.Attribute, ByVal ParamArray args() As String) As VBAttribute
         Dim objNewInstance As VBAttribute

         objNewInstance = New VBAttribute
         ' Uses the runtime type of the instance passed in, so the name keeps its namespace.
         objNewInstance.AttributeName = FixAttributeClassName(p_attributeClass.GetType.FullName)
         objNewInstance.Params = args
         Return objNewInstance
      End Function

      Public Shared Function NewByClassNameOnly(ByVal p_attributeClass As System.Attribute, ByVal ParamArray args() As String) As VBAttribute
         Dim objNewInstance As VBAttribute

         objNewInstance = New VBAttribute
         ' Same as NewByClassFullName, but without the namespace.
         objNewInstance.AttributeName = FixAttributeClassName(p_attributeClass.GetType.Name)
         objNewInstance.Params = args
         Return objNewInstance
      End Function

      ''' <summary>
      ''' Throws ApplicationException unless the name ends in the suffix "Attribute". For example,
      ''' "ObsoleteAttribute" has 17 characters, and cutting 9 from the end leaves "Obsolete".
      ''' </summary>
      Private Shared Function FixAttributeClassName(ByVal className As String) As String
         Dim strAttributeEnding As String = GetType(System.Attribute).Name

         If Not className.EndsWith(strAttributeEnding) Then
            Throw New System.ApplicationException("Attribute class name, " & className & ", must end with " & strAttributeEnding)
         End If

         Return Left(className, className.Length - strAttributeEnding.Length)
      End Function

      Public Property AttributeName As String
      Public Property Params As String()


   End Class

End Namespace
