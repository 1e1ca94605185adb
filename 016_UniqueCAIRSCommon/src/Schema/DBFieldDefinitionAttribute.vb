Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Describes a column on its Fields enum member: its description, data type, whether it is
''' required, its size, key and index flags, its default and the field it is related to. The
''' schema class's GetFields builds the DBField itself; this attribute holds the same facts beside
''' the member.
''' </summary>
<AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
Public Class DBFieldDefinitionAttribute
    Inherits Attribute

    Public Sub New(ByVal description As String, Optional ByVal required As Boolean = False)
        Me.Description = description
        Me.Required = required
    End Sub

    Public Sub New(ByVal description As String, ByVal relatedFields As Type, ByVal relatedFieldName As String)
        Me.New(description)
        Me.RelatedFields = relatedFields
        Me.RelatedFieldName = relatedFieldName
    End Sub

    Public Sub New(ByVal dataType As Type, ByVal description As String)
        Me.New(description)
        Me.DataType = dataType
    End Sub

    Public Sub New(ByVal dataType As Type, ByVal required As Boolean)
        Me.New(String.Empty, required)
        Me.DataType = dataType
    End Sub

    Public Property Description As String
    Public ReadOnly Property Required As Boolean
    Public ReadOnly Property DataType As Type
    Public ReadOnly Property RelatedFields As Type
    Public ReadOnly Property RelatedFieldName As String
    Public Property UniqueKey As Boolean
    Public Property Indexed As Boolean
    Public Property FieldMaxSize As Integer
    Public Property DefaultValue As DbFieldDefault = DbFieldDefault.None

End Class
End Namespace
