' Holds one shared flag, GenerateMode, which defaults to False.
Namespace Schema
    Public Class MetaVariable

        Public Shared GenerateMode As Boolean

    End Class
End Namespace
