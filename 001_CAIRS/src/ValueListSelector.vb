''' <summary>
''' Runs a switch request progress dialog and passes its outcome on. Each ShowProgress call detaches
''' and disposes any previous dialog, then creates a new FrmSwitchProgressNew, hooks its success and
''' failure events, and shows it. The two private handlers record the outcome in m_success and raise
''' this class's own events with the same sender and arguments. IsCancelled reads from the most
''' recent dialog, so it needs ShowProgress to have run first. SwitchRequestCompletedEventArgs
''' carries either a request ID or, when built without one, an unattended flag.
''' </summary>
Public Class SwitchRequestProgress

    Public Event RequestCompletedSuccessfully(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
    Public Event RequestFailed(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
    Public Sub ShowProgress(requestID As Guid, statusCheck As Unique.DTO.Table.SwitchRequest.ProcessStatus, statusMsg As String, callingForm As Form)
        ' The flag is cleared on every call, so Success reflects only the dialog started here.
        m_success = False
        If frm_SwitchProgress IsNot Nothing Then
            ' Handlers are detached before disposal so the old dialog can no longer reach this
            ' object, and repeated calls do not stack handlers.
            RemoveHandler frm_SwitchProgress.RequestFailed, AddressOf SwitchRequestFailed
            RemoveHandler frm_SwitchProgress.RequestCompletedSuccessfully, AddressOf SwitchRequestSuccess
            frm_SwitchProgress.Dispose()
        End If
        frm_SwitchProgress = New FrmSwitchProgressNew
        AddHandler frm_SwitchProgress.RequestFailed, AddressOf SwitchRequestFailed
        AddHandler frm_SwitchProgress.RequestCompletedSuccessfully, AddressOf SwitchRequestSuccess

        ' show the form and set the initial information
        frm_SwitchProgress.ShowDialog(Nothing, requestID, statusCheck, statusMsg, callingForm)
    End Sub

    Private frm_SwitchProgress As FrmSwitchProgressNew

    Private Sub SwitchRequestFailed(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
        m_success = False
        RaiseEvent RequestFailed(sender, e)
    End Sub
    Private Sub SwitchRequestSuccess(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
        m_success = True
        RaiseEvent RequestCompletedSuccessfully(sender, e)
    End Sub
    Public ReadOnly Property IsCancelled As Boolean
        Get
            ' frm_SwitchProgress is Nothing before the first ShowProgress, so reading this
            ' property earlier fails.
            Return frm_SwitchProgress.IsCancelled
        End Get
    End Property
    Private m_success As Boolean
    ''' <summary>
    ''' Callers may overwrite the flag, but the next ShowProgress call or dialog event replaces
    ''' their value.
    ''' </summary>
    Public Property Success As Boolean
        Get
            Return m_success
        End Get
        Set(value As Boolean)
            m_success = value
        End Set
    End Property

End Class


Public Class SwitchRequestCompletedEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' With a request ID, RunUnattended keeps its default of False.
    ''' </summary>
    Public Sub New(ByVal requestID As Guid)
        MyBase.New()
        m_requestID = requestID
    End Sub

    ''' <summary>
    ''' Without an ID, RequestID stays Guid.Empty and RunUnattended is True.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _runUnattended = True
    End Sub
    Private m_requestID As Guid

    Public ReadOnly Property RequestID() As Guid
        Get
            Return Me.m_requestID
        End Get
    End Property

    Private _runUnattended As Boolean
    Public ReadOnly Property RunUnattended() As Boolean
        Get
            Return Me._runUnattended
        End Get
    End Property
End Class
