''' <summary>
''' Data-access class for bulk TDM-to-VoIP conversion that keeps the base defaults apart from its
''' action set and title. It passes every custom action key, with the current core user, to the bulk
''' conversion project's action loader.
''' </summary>
Public Class TdmToVoipConversionBulk : Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim f As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.TdmToVoipConversionBulk, "TdmToVoipConversionBulk")
        Return f
    End Function

    Protected Overrides Sub ManageCustomActionKey(ms As Unique.Utilities.ModelState)
        Unique.Framework.TdmToVoip.BulkConversionProject.LoadActions(ms, m_UserPrivs.CoreUser)
    End Sub
End Class
