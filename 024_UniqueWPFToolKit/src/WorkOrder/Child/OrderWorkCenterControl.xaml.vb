' Handles actions on work center items, where each button or combo box carries its WorkCenter as
' DataContext. GetWorkCenterFromSource recovers that work center for every handler. Choosing a
' user from the open drop-down and pressing Send both go through ManageSendToUser, which asks for
' a note and may activate the work center.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports UWTK = Unique.WPFToolKit
Imports UFOCBO = Unique.Framework.Orders.CustomBO
Imports UFOCWF = Unique.Framework.Orders.CustomBO.WorkFlow.Model

Namespace WorkOrder.Child

    Public Class OrderWorkCenterControl

        Public Sub New()
            MyBase.New()
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
        End Sub

        Private Sub btnConfigure_Click(sender As Object, e As RoutedEventArgs)
            Dim workCenter As UFOCWF.WorkCenter = GetWorkCenterFromSource(e.Source)
            If workCenter Is Nothing Then Return
            Dim frm As New FrmConfigureWorkCenter
            frm.Show(workCenter)
        End Sub

        ''' <summary>
        ''' The authorized user list is requested again on every drop-down opening.
        ''' </summary>
        Private Sub cboAssignedUser_DropDownOpened(sender As Object, e As EventArgs)
            Dim workCenter As UFOCWF.WorkCenter = GetWorkCenterFromSource(sender)
            If workCenter Is Nothing Then Return
            workCenter.BeginLoadAuthorizedUserList()
        End Sub

        Private Function GetWorkCenterFromSource(source As Object) As UFOCWF.WorkCenter
            ' Implicit conversion throws if the source is not a Control; a non-WorkCenter
            ' DataContext yields Nothing.
            Dim ctrl As Control = source
            Return TryCast(ctrl.DataContext, UFOCWF.WorkCenter)
        End Function

        Private Sub cboAssignedUser_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
            ' Only a selection made while the list is open and loaded counts, so selections set by
            ' binding do not prompt for a note. The loop makes at most one call, however many
            ' items are added.
            If DirectCast(e.Source, FrameworkElement).IsLoaded AndAlso cboAssignedUser.IsDropDownOpen Then
                For Each item In e.AddedItems
                    ManageSendToUser(sender, False)
                    Exit For
                Next
            End If
        End Sub

        Private Sub btnSend_Click(sender As Object, e As RoutedEventArgs)
            ManageSendToUser(sender, True)
        End Sub

        Private Sub ManageSendToUser(sender As Object, isSendButtonAction As Boolean)
            Dim workCenter As UFOCWF.WorkCenter = GetWorkCenterFromSource(sender)
            If workCenter Is Nothing Then Return
            ' With no user or an empty GUID, only the Send button shows a message; a drop-down
            ' selection returns silently.
            If workCenter.UserAssigned Is Nothing OrElse workCenter.UserAssigned.GUID = Guid.Empty Then
                If isSendButtonAction Then MessageBox.Show("Please select a user before performing this action.", "User not selected", MessageBoxButton.OK, MessageBoxImage.Asterisk)
            Else
                Dim message As String = InputBox("Please enter a note for the user that you are assigning this to.", "User Note", workCenter.DefaultUserMessage)
                ' InputBox returns an empty string on Cancel, so cancelling or clearing the note
                ' leaves UserMessage unchanged.
                If String.IsNullOrEmpty(message) Then Return
                workCenter.UserMessage = message
                ' An already active work center keeps the new message but is not activated again.
                If workCenter.IsActive() Then Return
                Dim activeTimeFrame As UFOCWF.TimeFrame = workCenter.TimeFrame.Main.GetActiveTimeFrame
                ' Activation happens only when the active time frame's number is greater than this
                ' one's, with missing numbers treated as 0. For example, active 3 and this 2
                ' activates, while active 2 and this 2 does not.
                If activeTimeFrame.Number.GetValueOrDefault() > workCenter.TimeFrame.Number.GetValueOrDefault() Then workCenter.Activate()
            End If
        End Sub

    End Class
End Namespace
