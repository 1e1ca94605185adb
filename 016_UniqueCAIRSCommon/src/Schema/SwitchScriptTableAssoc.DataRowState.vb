' SwitchScriptTableAssoc.DataRowState, the change a switch script is written for. It is
' stored as a Byte in SwitchScriptMain.DataRowState and matched against the change a caller passes
' as "RowState" (SwitchSync, the script lookups of 018 and the set screens of 001). Not the
' ADO.NET System.Data.DataRowState. No stored value is shown by any caller: numbered in order.
Namespace Schema
    Partial Public Class SwitchScriptTableAssoc

        Public Enum DataRowState As Byte
            Unchanged = 0
            Added = 1
            Modified = 2
            Deleted = 3
            Update = 4
            Delete = 5
            ScriptAdd = 6
            ScriptUpdate = 7
            ScriptDelete = 8
            Any_Update = 9
        End Enum

    End Class
End Namespace
