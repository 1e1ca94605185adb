' Maps instant-messenger action keys to handlers for the current user. Sign-in and sign-out go
' through InstantMessengerUtil with the user GUID from m_UserPrivs, and user lists are placed in
' the model state. Chat messages and close requests are raised as user notification events on the
' shared server-side instance. Each event's sender comes from this DAO's privileges, so
' m_UserPrivs must be set before these actions run. Keys that match no handler fall through to the
' base handler.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.CoreTypes
Imports Unique.Utilities.Search
Imports Unique.Framework
Imports Unique.Utilities.ConvHelper
Imports Unique.Framework.SharedFunctions
Imports Unique.Framework.InstantMessenger
Imports Unique.Utilities.DistributedEvents

Partial Public Class InstantMessenger
    Inherits DAOBase
    ''' <summary>
    ''' Shared across instances: each run of Settings, once per construction, replaces it with a new
    ''' actions object.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.InstantMessenger

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.InstantMessenger
        Dim ih As New DAOBase.DAOBaseHelper(m_actionClass, "InstantMessenger")
        Return ih
    End Function

#Region "Manage Custom Action Key"

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        Select Case actionKey
            Case "InstantMessenger.LIST.AllUsers"
                DoListAllUsers(p_modelState)
            Case "InstantMessenger.LIST.ActiveUsers"
                DoListActiveUsers(p_modelState)
            Case "InstantMessenger.UPDATE.SendMessage"
                DoSendMessage(p_modelState)
            Case "InstantMessenger.UPDATE.SendGroupMessage"
                DoSendGroupMessage(p_modelState)
            Case "InstantMessenger.UPDATE.SignIn"
                DoSignIn(p_modelState)
            Case "InstantMessenger.UPDATE.SignOut"
                DoSignOut(p_modelState)
            Case "InstantMessenger.LogOutUsers"
                DoLogOutUsers(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

#End Region

    Private Sub DoSignOut(p_modelState As ModelState)
        InstantMessengerUtil.SignOut(Me.m_UserPrivs.UserGUID)
    End Sub
    Private Sub DoSignIn(p_modelState As ModelState)
        InstantMessengerUtil.SignIn(Me.m_UserPrivs.UserGUID)
    End Sub
    Private Sub DoListAllUsers(p_modelState As Utilities.ModelState)
        Dim util As New InstantMessengerUtil
        util.GetAllUsers(p_modelState)
    End Sub

    Private Sub DoListActiveUsers(p_modelState As Utilities.ModelState)

        ' Active users from the distributed event manager pass through
        ' InstantMessengerUtil.FilterSignedOutUsers before being handed back to the caller.
        Dim activeUsers As List(Of UserGUIDandNTLogin) = InstantMessengerUtil.FilterSignedOutUsers(DistributedEventServerSideManager.SharedInstance.GetActiveUsers())

        'Put the return value in the state
        p_modelState.HashTable("ReturnValue") = activeUsers

    End Sub

    Private Sub DoSendMessage(p_modelState As ModelState)
        ' The recipient GUID is read from "GUID" and the text from "Value". One ChatEvent goes to
        ' that single user, tagged with the sender's GUID.
        Dim receptiveGUID = p_modelState.GetValueFromHash(Of Guid)("GUID")
        Dim message = p_modelState.GetValueFromHash(Of String)("Value")
        ServerSideSharedInstance.OnUserNotificationEvent(receptiveGUID, Nothing, New ChatEvent With {.Message = message, .SendingUserGuid = Me.m_UserPrivs.UserGUID})

    End Sub

    ''' <summary>
    ''' Sends one CloseCairsEvent per GUID in "GUIDList", each carrying the same ShowWarning flag
    ''' and sender GUID; an empty list sends nothing.
    ''' </summary>
    Private Sub DoLogOutUsers(p_modelState As ModelState)
        Dim receptiveGUIDs = p_modelState.GetValueFromHash(Of List(Of Guid))("GUIDList")
        Dim showWarning = p_modelState.GetValueFromHash(Of Boolean)("ShowWarning")
        For Each receivingUserGUID As Guid In receptiveGUIDs
            ServerSideSharedInstance.OnUserNotificationEvent(receivingUserGUID, Nothing, New CloseCairsEvent With {.ShowWarning = showWarning, .SendingUserGuid = Me.m_UserPrivs.UserGUID})
        Next

    End Sub
End Class
