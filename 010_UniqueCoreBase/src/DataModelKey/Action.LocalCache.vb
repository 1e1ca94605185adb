' Adds a key constant to SpecialAction.LocalCache with the prefix "Core.LocalCache.", separate
' from the "Core.Action.LocalCache." action names.
Namespace DataModelKey
    Partial Public Class SpecialAction
        Partial Public Class LocalCache
            Partial Public Class Keys
                Private Const mc_NonActionPrefix As String = "Core.LocalCache."
                Public Const RecordGroupKeys As String = mc_NonActionPrefix & "RecordGroupKeys"
            End Class
        End Class
    End Class
End Namespace
