''' <summary>
''' Contract for forms that load, expose and convert to a MultilineHuntManagement through the MLHG
''' members.
''' </summary>
Public Interface IMultilineHunt
    Sub LoadMLHG()
    ReadOnly Property MLHG() As MultilineHuntManagement
    Sub ConvertToMLHG()
End Interface
