' The Fields / AdditionalFields enums that the classes of ProfileDisplayField.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class ProfileDisplayField
        Public Enum AdditionalFields
            ProfileGUID
            ''' <summary>The display category of the field (empty for none); the client saves it blank.</summary>
            DisplayCategory
        End Enum
    End Class
End Namespace
