''' <summary>
''' Holds shared constants: a GUID display flag, the LORVEBEX method names, and the string key
''' "Method" kept with them.
''' </summary>
Public Class CAIRSConstants
    Public Const ShowGUID As Boolean = False

    Public Class LORVEBEX
        Public Enum Methods
            PerformAction
            Respond
            ViewCurrentUser
            TestDatabaseConnection
        End Enum

        Public Const MethodKey As String = "Method"
    End Class
End Class
