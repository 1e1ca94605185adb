' Drives the messenger window's three server calls through WinController.TransferControl: loading
' the signed-in users, signing the user in or out, and sending a message to the selected user. The
' user list is bound to m_users, so RefreshUsers updates what the ListBox shows by changing that
' collection, not the control. The check box is kept equal to InstantMessengerState.IsSignedIn,
' and the local state changes only after the server accepted the call. The list loads when the
' window is first shown, after each sign-in change and on Refresh.
Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Framework.InstantMessenger
Imports Unique.Utilities

''' <summary>
''' The messenger window: the users signed in to the messenger (InstantMessenger.LIST.ActiveUsers,
''' a list of UserItem in HashTable("ReturnValue")), the user's own sign-in state
''' (InstantMessengerState, InstantMessenger.UPDATE.SignIn / SignOut) and a message to the
''' chosen user (InstantMessenger.UPDATE.SendMessage with the user's "GUID" and the text as
''' "Value"). The server delivers the message to the receiving user.
''' </summary>
Public Class FrmInstantMessengerMain
    Inherits Form

    ''' <summary>
    ''' The ListBox's data source; RefreshUsers adds and removes its users instead of replacing the
    ''' collection.
    ''' </summary>
    Private ReadOnly m_users As New InstantMessenger.UserItemCollection
    Private ReadOnly lstUsers As New ListBox
    Private ReadOnly txtMessage As New TextBox
    Private WithEvents btnSend As New Button
    Private WithEvents btnRefresh As New Button
    Private WithEvents chkSignedIn As New CheckBox

    Public Sub New()
        Text = "Messenger"
        ClientSize = New Size(320, 420)
        chkSignedIn.Text = "Signed in"
        chkSignedIn.Dock = DockStyle.Top
        ' Setting Checked here raises CheckedChanged, but the guard in chkSignedIn_CheckedChanged
        ' returns at once because the value already equals the state.
        chkSignedIn.Checked = InstantMessengerState.IsSignedIn
        lstUsers.Dock = DockStyle.Fill
        lstUsers.DataSource = m_users.List
        lstUsers.DisplayMember = NameOf(UserItem.UserName)
        txtMessage.Dock = DockStyle.Bottom
        txtMessage.Multiline = True
        txtMessage.Height = 80
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        btnSend.Text = "Send"
        btnRefresh.Text = "Refresh"
        buttons.Controls.Add(btnSend)
        buttons.Controls.Add(btnRefresh)
        ' WinForms docks controls from the last one added to the first, so the check box takes the
        ' top and the buttons the bottom edge, then the text box sits above them, and the list,
        ' added first, fills what remains.
        Controls.Add(lstUsers)
        Controls.Add(txtMessage)
        Controls.Add(buttons)
        Controls.Add(chkSignedIn)
    End Sub

    ''' <summary>The actions the Messenger menu entry is checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.InstantMessenger)
    End Function

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        RefreshUsers()
    End Sub

    ''' <summary>Reloads the signed-in users, keeping the list's items for users still signed in.</summary>
    Private Sub RefreshUsers()
        Dim ms As New ModelState(Common.Actions.InstantMessenger.List & ".ActiveUsers")
        ' When the call fails, the list keeps the users it showed before.
        If Not WinController.TransferControl(ms, Me, True) Then Return
        Dim current As New HashSet(Of Guid)
        ' TryCast yields Nothing when ReturnValue is missing or of another type; then no user is
        ' added and RemoveMissing gets an empty set.
        Dim users As IEnumerable(Of UserItem) = TryCast(ms.HashTable("ReturnValue"), IEnumerable(Of UserItem))
        If users IsNot Nothing Then
            For Each u As UserItem In users
                current.Add(u.Guid)
                m_users.Add(u)
            Next
        End If
        m_users.RemoveMissing(current)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshUsers()
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Dim receiver As UserItem = TryCast(lstUsers.SelectedItem, UserItem)
        ' Nothing is sent without a selected user or with blank text.
        If receiver Is Nothing OrElse String.IsNullOrWhiteSpace(txtMessage.Text) Then Return
        Dim ms As New ModelState(Common.Actions.InstantMessenger.Update & ".SendMessage")
        ms.HashTable("GUID") = receiver.Guid
        ms.HashTable("Value") = txtMessage.Text
        ' The text is cleared only on success, so a failed message can be sent again.
        If WinController.TransferControl(ms, Me, True) Then txtMessage.Clear()
    End Sub

    Private Sub chkSignedIn_CheckedChanged(sender As Object, e As EventArgs) Handles chkSignedIn.CheckedChanged
        ' Also stops re-entry: when the failure branch below resets Checked, this handler runs
        ' again, finds the values equal and makes no second call.
        If chkSignedIn.Checked = InstantMessengerState.IsSignedIn Then Return
        Dim ms As New ModelState(Common.Actions.InstantMessenger.Update & If(chkSignedIn.Checked, ".SignIn", ".SignOut"))
        If Not WinController.TransferControl(ms, Me, True) Then
            chkSignedIn.Checked = InstantMessengerState.IsSignedIn
            Return
        End If
        ' The local state follows the server only after the call succeeded.
        If chkSignedIn.Checked Then InstantMessengerState.SignIn() Else InstantMessengerState.SignOut()
        RefreshUsers()
    End Sub

End Class
