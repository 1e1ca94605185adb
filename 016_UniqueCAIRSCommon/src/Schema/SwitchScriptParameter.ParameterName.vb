' The switch script parameters the client looks up by name (the dump range a script
' reads, its start and its end); the client compares the Name column with these names (ToString).

Namespace Schema
    Partial Class SwitchScriptParameter
        Public Enum ParameterName
            DumpRange = 0
            DumpRangeStart = 1
            DumpRangeEnd = 2
        End Enum
    End Class
End Namespace
