' Declares a shared routine for the account pane whose body runs no statements.
Namespace UICore
Public Class DockHelper

    Public Shared Sub SetAccountPaneVisibility()

    End Sub

End Class
End Namespace
