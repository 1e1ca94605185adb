' Declares four fixed string keys in a private nested class, so that only code inside this form
' can refer to them.
Partial Public Class FrmConfSetDetailsNew
    Inherits CAIRS.FrmGenericEditDetails

    Private Class FormLayoutKey
        Public Const ConfiguredSet As String = "ConfiguredSet"
        Public Const MultilineHunt As String = "MultilineHunt"
        Public Const SpeedDialGroup As String = "SpeedDialGroup"
        Public Const AnalogEquipmentLine As String = "AnalogEquipmentLine"
    End Class

End Class
