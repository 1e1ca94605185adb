Imports Unique.CAIRS.Common
Imports Unique.DTO.Table.SwitchConnection
Imports Unique.SwitchAPI.Foundation.Switch
Imports Unique.Utilities

Public Class FrmSwitchLogin


#Region "Constructors"

    Public Sub New()

        '/// This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        '/// Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Cached DTO's of recently logged in SwitchConnection used in single Connect session.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared m_cachedLogin As New Generic.Dictionary(Of Guid, DTOBasic)

#End Region

    ''' <summary>
    ''' Insert the cached login for the specified switchGuid if one exists in the ModelState
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <param name="switchGuid"></param>
    ''' <returns>Returns a boolean indicating whether the ModelState was populated with a cached Login. True=Login Found/Set</returns>
    ''' <remarks></remarks>
    Friend Shared Function SetCachedLogin(switchGuid As Guid, p_modelState As ModelState) As Boolean
        Dim cachedLogin As DTOBasic = Nothing
        If m_cachedLogin.TryGetValue(switchGuid, cachedLogin) Then
            If Not cachedLogin Is Nothing Then
                'We've found the previously entered login so just copy it
                p_modelState.HashTable("SwitchConnection") = cachedLogin
                Return True
            End If
        End If
        Return False
    End Function

    Friend Shared Sub ClearCachedLogin(switchGuid As Guid)
        m_cachedLogin.Remove(switchGuid)
    End Sub

    Private Shared Sub UpdateCachedLogin(dtoInstance As DTOBasic)
        m_cachedLogin(dtoInstance.SwitchGUID) = dtoInstance
    End Sub

    ''' <summary>
    ''' Shows the login form, grabs the credentials set by the user, then saves them as a Switch Connection DTO
    ''' in the ModelState
    ''' </summary>
    ''' <param name="parentForm">The form which will serve as the parent for this modal login form.</param>
    ''' <returns>True if the user hit <c>OK</c> or <c>False</c> if the user cancelled.</returns>
    ''' <remarks></remarks>
    Public Shared Function ShowLogin(p_modelState As ModelState, parentForm As Form) As Boolean
        Return ShowLogin(Unique.SwitchAPI.Foundation.Switch.ModelHelper.TryGetSwitchConnectionDTO(p_modelState), parentForm)
    End Function

    ''' <summary>
    ''' Shows the login form, grabs the credentials set by the user, then updates the Switch Connection DTO
    ''' </summary>
    ''' <param name="parentForm">The form which will serve as the parent for this modal login form.</param>
    ''' <returns>True if the user hit <c>OK</c> or <c>False</c> if the user cancelled.</returns>
    ''' <remarks></remarks>
    Public Shared Function ShowLogin(dtoInstance As DTOBasic, parentForm As Form) As Boolean

        Using frmLogin As New FrmSwitchLogin
            Dim result As DialogResult = frmLogin.ShowDialog(parentForm)

            If result = DialogResult.OK Then
                dtoInstance.UserName = frmLogin.txtUserName.Text.Trim
                Dim password As String = frmLogin.txtPassword.Text

                Dim initVector As Byte() = New Byte(23) {} 'placeholder: supply the real init vector
                Dim oCAIRSEncryption As New CAIRSEncryption

                dtoInstance.AccessCode = oCAIRSEncryption.EncryptData(password, initVector)

                UpdateCachedLogin(dtoInstance)

                Return True
            End If
        End Using
        Return False
    End Function

End Class
