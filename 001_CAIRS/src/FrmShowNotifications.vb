' Shows preventive maintenance notifications one at a time. The shared ShowNotifications entry
' point reports any error in the incoming ModelState and does nothing more when there are no
' notifications. Otherwise it wraps the state in a CheckNotificationModelHelper, builds a
' NotificationPresenter from it and hands the presenter a new form. The form acts as the view
' behind IViewShowNotification: the presenter sets its title, description, Previous button state
' and last-item flag. The buttons and the closing event call back into the presenter, and Clear
' also sends an asynchronous update for the current notification.
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common
Imports System.Windows.Forms
Imports Unique.Framework.PreventiveMaintenanceJob.MVP
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework.PreventiveMaintenanceJob.Model
Imports Unique.Utilities

''' <summary>
''' Form that shows preventive maintenance notifications.
''' </summary>
Public Class FrmShowNotifications
    Implements IViewShowNotification

    ''' <summary>
    ''' Backing field for IsLastItem, and the Next button caption follows its value.
    ''' </summary>
    Private m_isLastItem As Boolean

    Private Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()
        ' This runs after InitializeComponent because it needs ToolTip1 and btnClear to exist. It
        ' only adds an explanatory tooltip and leaves the button enabled, so btnClear_Click checks
        ' the privilege again.
        ApplyPrivileges()
        Me.Icon = My.Resources.Images.cairsdotnet
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub ApplyPrivileges()
        If Not HasClearPrivilege() Then ToolTip1.SetToolTip(btnClear, BuildClearPermissionErrorMessage())
    End Sub
    Private Function HasClearPrivilege() As Boolean
        ' The same action key appears in the error message and in the ModelState built by
        ' btnClear_Click, so all three must change together.
        Return Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("PreventiveMaintenanceClearNotification.UPDATE")
    End Function
    Private Function BuildClearPermissionErrorMessage() As String
        Return "Your profile does not allow you to clear notifications.  You must have the following permission to clear notifications: " & ActionItem.DeriveActionCaption("PreventiveMaintenanceClearNotification.UPDATE")
    End Function
    Public Shared Sub ShowNotifications(ByVal p_modelState As ModelState)
        If p_modelState.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Nothing, p_modelState.Exception, ExceptionMessageBoxSymbol.Error, "")
            Return
        End If

        Dim result As New CheckNotificationModelHelper(p_modelState)
        ' When there are no notifications, no form or presenter is created at all.
        If Not result.Notifications.Any Then
            Return
        End If

        Dim presenter As New NotificationPresenter(result)
        ' The constructor is private, so instances come only from inside this class, as here.
        presenter.Initialize(New FrmShowNotifications)

    End Sub

    Private Property IViewShowNotification_AllowPrevious() As Boolean Implements IViewShowNotification.AllowPrevious
        Get
            Return btnPrevious.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnPrevious.Enabled = value
        End Set
    End Property

    Private Property IViewShowNotification_Description() As String Implements IViewShowNotification.Description
        Get
            Return LblDescription.Text
        End Get
        Set(ByVal value As String)
            LblDescription.Text = value
        End Set
    End Property

    ''' <summary>
    ''' This property is private, so it can only be set from outside through the
    ''' IViewShowNotification interface. Every button handler and FormClosing depend on it being
    ''' set.
    ''' </summary>
    Private Property Presenter As NotificationPresenter Implements IViewShowNotification.Presenter


    Private Sub ShowNotification() Implements IViewShowNotification.ShowNotification

        ' The form is placed relative to the main form before it is shown. Show, not ShowDialog,
        ' is used, so the caller is not blocked.
        Main.PositionToMainForm(Me, True)
        MyBase.Show()

    End Sub

    Private Property IViewShowNotification_Title() As String Implements IViewShowNotification.Title
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal value As String)
            lblTitle.Text = value
        End Set
    End Property

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        If Not HasClearPrivilege() Then
            DisplayMessage.Show(BuildClearPermissionErrorMessage())
            Return
        End If

        Dim state As New ModelState("PreventiveMaintenanceClearNotification.UPDATE")
        ' The GUID must be read before ClearCurrent below, which changes which notification is
        ' current.
        state.HashTable("GUID") = Presenter.Current.GUID
        WinController.TransferControlAsync(state, AddressOf ClearNotificationComplete)
        ' The presenter moves on at once without waiting for the update. If the update fails,
        ' ClearNotificationComplete only reports the error and the item is not restored.
        Presenter.ClearCurrent()
    End Sub

    Private Sub ClearNotificationComplete(sender As Object, p_modelState As ModelState)
        If p_modelState.Exception IsNot Nothing Then
            ' The server error is wrapped as the inner exception so the message box shows both.
            DisplayMessage.ShowErrorForm(Nothing, New Exception("Failed to clear notification.", p_modelState.Exception), ExceptionMessageBoxSymbol.Error, "")
            Return
        End If
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        Presenter.Previous()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Presenter.Next()
    End Sub

    Public Sub CloseView() Implements IViewShowNotification.CloseView
        Me.Close()
    End Sub

    Private Property IViewShowNotification_IsLastItem() As Boolean Implements IViewShowNotification.IsLastItem
        Get
            Return m_isLastItem
        End Get
        Set(value As Boolean)
            m_isLastItem = value
            If m_isLastItem Then
                ' On the last item the button reads Finish, but clicking it still calls
                ' Presenter.Next.
                btnNext.Text = "&Finish"
            Else
                btnNext.Text = "&Next >>"
            End If
        End Set
    End Property

    Private Sub FrmShowNotifications_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The presenter is told about every close, including closes started through CloseView.
        Presenter.Closed(Me)
    End Sub
End Class
