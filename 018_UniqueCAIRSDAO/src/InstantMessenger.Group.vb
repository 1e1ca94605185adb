Imports Unique.Framework.InstantMessenger
Imports Unique.Utilities
Imports Unique.Utilities.DistributedEvents

Partial Public Class InstantMessenger

    ''' <summary>
    ''' Delivers the text ("Value") to every user in "GUIDList", as DoSendMessage does for one user.
    ''' The sender is always the calling user. An empty list sends nothing.
    ''' </summary>
    Private Sub DoSendGroupMessage(p_modelState As ModelState)
        Dim receptiveGUIDs = p_modelState.GetValueFromHash(Of List(Of Guid))("GUIDList")
        Dim message = p_modelState.GetValueFromHash(Of String)("Value")
        For Each receivingUserGUID As Guid In receptiveGUIDs
            ServerSideSharedInstance.OnUserNotificationEvent(receivingUserGUID, Nothing, New ChatEvent With {.Message = message, .SendingUserGuid = Me.m_UserPrivs.UserGUID})
        Next
    End Sub

End Class
