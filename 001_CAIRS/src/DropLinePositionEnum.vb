''' <summary>
''' Bit flags for drop line positions relative to a node; All combines OnNode, AboveNode and
''' BelowNode (1 + 2 + 4 = 7).
''' </summary>
<Flags()> _
Public Enum DropLinePositionEnum As Integer
    None = 0
    OnNode = 1
    AboveNode = 2
    BelowNode = 4
    All = 7
End Enum
