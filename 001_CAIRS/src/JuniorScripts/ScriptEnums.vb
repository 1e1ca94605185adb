' Integer-backed enums classifying script fields by source, script lines by role, and scripts as
' add or delete.
Namespace JuniorScripts
    Public Enum FieldType As Integer
        Database = 0
        Record = 1
        Custom = 2
    End Enum

    Public Enum LineType As Integer
        Code = 0
        Trigger = 1
        [End] = 2
        Note = 3
    End Enum

    Public Enum ScriptType As Integer
        Add = 0
        Delete = 1
    End Enum
End Namespace
