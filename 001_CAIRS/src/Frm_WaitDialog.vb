' Shows a wait window with a progress bar and a Cancel button on behalf of a details form. Show
' flags the owner as displaying a dialog and advances the bar one step, and disposing the window
' clears that flag. IsCancelled reports whether Cancel was pressed.
Imports System.Threading

Public Class Frm_WaitDialog

    Dim m_frmOwner As CAIRSDetailsFormBase
    Dim m_IsCancelled As Boolean = False
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
            ' Update repaints at once so that new text appears even while the UI thread is busy.
            Me.Update()

        End Set

    End Property

    Public Property Message() As String
        Get
            Return Me.lblMessage.Text
        End Get
        Set(ByVal value As String)
            Me.lblMessage.Text = value
            Me.Update()

        End Set

    End Property

    Public Property OwnerForm() As CAIRSDetailsFormBase
        Get
            Return m_frmOwner
        End Get
        Set(ByVal Value As CAIRSDetailsFormBase)
            m_frmOwner = Value
        End Set
    End Property

    Public ReadOnly Property IsCancelled() As Boolean
        Get
            Return m_IsCancelled
        End Get
    End Property

    Private Sub showProgress()
        Dim ProgressValue As Integer = 00
        ProgressValue = 10

        ' Each call advances the bar by 10 and wraps on reaching 100, so 90 becomes 100 and then
        ' resets to 0.
        Me.upBar.Value = Me.upBar.Value + ProgressValue
        Thread.Sleep(250)
        ' DoEvents lets a pending Cancel click run during this call, so the check below can see
        ' it.
        Application.DoEvents()

        If m_IsCancelled = True Then
            Me.Close()
        End If

        If Me.upBar.Value = 100 Then Me.upBar.Value = 0

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_IsCancelled = True

    End Sub

    Private Sub Frm_WaitDialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If OwnerForm IsNot Nothing Then
            OwnerForm.IsDialogDisplayed = False
        End If
    End Sub

    ''' <summary>
    ''' The window is shown only if an owner or another form is given. With both, the bar is stepped
    ''' twice.
    ''' </summary>
    Public Overloads Sub Show(ByVal Owner_Frm As CAIRSDetailsFormBase, Optional ByVal otherForm As Form = Nothing)
        If Owner_Frm IsNot Nothing Then
            OwnerForm = Owner_Frm
            OwnerForm.IsDialogDisplayed = True

            MyBase.Show()

            Me.upBar.Maximum = 100
            Me.upBar.Minimum = 0
            showProgress()
        End If

        If otherForm IsNot Nothing Then
            MyBase.Show()
            Me.upBar.Maximum = 100
            Me.upBar.Minimum = 0
            showProgress()
        End If
    End Sub

End Class
