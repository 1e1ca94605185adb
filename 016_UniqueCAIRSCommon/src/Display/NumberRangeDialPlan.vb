' Holds only the key strings "NumberRangeDialPlan.InsertUpdate" and "NumberRangeDialPlan.List". It
' inherits no display base and has no fill logic.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces


Namespace Display
Partial Public Class Keys
    Public Class NumberRangeDialPlan

        Friend Const ClassName As String = "NumberRangeDialPlan"

        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Const List As String = ClassName & ".List"
    End Class
End Class
End Namespace
