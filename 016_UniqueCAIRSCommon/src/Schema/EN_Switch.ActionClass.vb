' EN_Switch.ActionClassSwitch, the action class that the switch call pickup and
' intercom group schemas list in their metadata: the Switch action class.

Namespace Schema
    Public NotInheritable Class EN_Switch
        Public Const ActionClassSwitch As String = Global.Unique.CAIRS.Common.Actions.Switch.ClassName
    End Class
End Namespace
