' SwitchSyncProjectSpecs.SuffixForCaColumn, the suffix of the column that holds the CAIRS
' side of a switch-sync value next to the switch's own column (the data-sync tables name these
' copies <column>_CAIRS).

Public NotInheritable Class SwitchSyncProjectSpecs
    Public Const SuffixForCaColumn As String = "_CAIRS"
End Class
