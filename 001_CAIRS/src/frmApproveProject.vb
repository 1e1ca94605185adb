' Form that gates project and resource approval on the logged-in user being linked to a TCO
' account.
Imports TCF.Users
Imports Unique.Framework.SystemSetting.Data
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Microsoft.SqlServer.MessageBox

Imports Unique.CAIRS.Common.Enums

Public Class FrmApproveProject

    Private m_projectGuid As Guid


    Public Function ShowProjectApproval(ByVal projectGuid As Guid) As Boolean
        ' Stored before the access check, so it is set even when access is denied.
        m_projectGuid = projectGuid

        ' Both methods make this check and, when the user's TCO GUID is empty, show an
        ' access-denied warning and return False.
        If ApplicationData.Privileges.TCOGUID = Guid.Empty Then
            DisplayMessage.ShowMessage(Me, "The currently logged in user account is not associated with a Telephone Control Officer (TCO) account.  This user account is not authorized to approve project packages.", "Access Denied", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Return False
        End If

    End Function

    Public Function ShowResourceApproval(ByVal projectGuid As Guid) As Boolean

        m_projectGuid = projectGuid
        If ApplicationData.Privileges.TCOGUID = Guid.Empty Then
            DisplayMessage.ShowMessage(Me, "The currently logged in user account is not associated with a Resource Manager account.  This user account is not authorized to approve resources.", "Access Denied", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
            Return False
        End If

    End Function

End Class
