' Unique.Utilities.Statics, the shared sizes that schema Fields enums name in their
' DBFieldDefinition attributes (Statics.Guidlength: the length of a GUID in its text form,
' 00000000-0000-0000-0000-000000000000).
Namespace Global.Unique.Utilities
    Partial Public Class Statics
        Public Const Guidlength As Integer = 36
    End Class
End Namespace
