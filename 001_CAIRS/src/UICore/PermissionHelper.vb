' Checks the current user's privilege for an action key and, when access is denied, can show a
' message naming the key.
Imports Unique.Utilities

Namespace UICore
Public Class PermissionHelper

    Public Shared Function ActionAllowed(ByVal actionKey As String, Optional ByVal showError As Boolean = True) As Boolean
        Dim ret As Boolean
        ret = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(actionKey)
        ' The message appears only on denial with showError True; pass False to check silently.
        ' The result is returned either way.
        If showError = True AndAlso ret = False Then
            DisplayMessage.Show("The current user is not allowed to perform the following action:  " & actionKey & ".  Please contact your system administrator if access is required to this item.", "Action Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return ret
    End Function

End Class
End Namespace
