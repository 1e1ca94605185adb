Namespace Schema
Partial Public Class View

End Class
End Namespace
