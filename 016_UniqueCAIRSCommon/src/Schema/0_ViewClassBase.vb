Option Strict Off
Option Explicit On

Namespace Schema
Partial Class vw_SystemSettings

End Class

Partial Class vw_SystemSettings_Email

End Class
End Namespace
