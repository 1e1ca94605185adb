''' <summary>
''' Contract to load a speed dial group and expose its SpeedDialGroupManagment through SPD.
''' </summary>
Public Interface ISpeedDialGroup
    Sub LoadSpdGrp()
    ReadOnly Property SPD() As SpeedDialGroupManagment
End Interface
