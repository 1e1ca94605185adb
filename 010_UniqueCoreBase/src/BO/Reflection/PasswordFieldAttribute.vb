' Marker attribute with no members that can only be placed on properties.
Namespace BO.Reflection
    <AttributeUsage(AttributeTargets.Property)>
    Public Class PasswordFieldAttribute
        Inherits Attribute
    End Class
End Namespace
