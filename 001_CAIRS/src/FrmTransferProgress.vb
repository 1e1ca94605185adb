' Progress form that runs a caller-supplied method on a BackgroundWorker and mirrors its reports
' onto labels and a progress bar. StartProcess packs the process method, completion callback, data
' and worker into an AsyncWorkerManager, which DoWork hands to the process method and returns as
' the result. ProgressChanged copies item text, group text and value from an IProgressModel user
' state and shows the form on the first report. When the worker finishes, the form closes, then
' shows any captured exception or else calls the completion callback.
Imports Unique.Tools
Imports Unique.Model
Imports Unique.Utilities

Public Class FrmTransferProgress
    Implements IProgressModel


    ''' <summary>
    ''' Each call builds a new worker; progress appears only if the process method calls
    ''' ReportProgress with an IProgressModel as user state.
    ''' </summary>
    Public Sub StartProcess(ByVal processMethod As AsyncWorkerManager.RunExtendedProcessDelegate, ByVal completedMethod As AsyncWorkerManager.AfterProcessCompletedDelegate, ByVal data As Object)
        WorkerProcess = New System.ComponentModel.BackgroundWorker()
        WorkerProcess.WorkerReportsProgress = True
        WorkerProcess.WorkerSupportsCancellation = True

        Dim args As New AsyncWorkerManager()
        args.ProcessMethod = processMethod
        args.CompletedMethod = completedMethod
        args.Data = data
        args.Worker = WorkerProcess

        ' The form is not shown here; ProgressChanged shows it when the first report arrives.
        WorkerProcess.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to whatever worker StartProcess assigns.
    ''' </summary>
    Public WithEvents WorkerProcess As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Set only by the Cancel button and never reset.
    ''' </summary>
    Private m_cancelled As Boolean
    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return m_cancelled
        End Get
    End Property

    ''' <summary>
    ''' CancelAsync only sets CancellationPending, so the process stops only if its method checks
    ''' that flag; the button is disabled so the request is made once.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.m_cancelled = True
        Me.btnCancel.Enabled = False

        If Not Me.WorkerProcess Is Nothing Then
            Me.WorkerProcess.CancelAsync()
        End If
        Me.Text = "Requesting process cancellation . . ."
    End Sub
    Public Property ProgressFormTitle() As String Implements Unique.Model.IProgressModel.ProgressFormTitle
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
            Me.Refresh()
        End Set
    End Property
    Public Property ProgressProcessDescription() As String
        Get
            Return Me.lblGeneralInformation.Text
        End Get
        Set(ByVal value As String)
            Me.lblGeneralInformation.Text = value
            Me.lblGeneralInformation.Refresh()
        End Set
    End Property

    Public Property GroupText() As String Implements Unique.Model.IProgressModel.GroupText
        Get
            Return Me.lblGroupDetails.Text
        End Get
        Set(ByVal value As String)
            Me.lblGroupDetails.Text = value
            Me.lblGroupDetails.Refresh()
        End Set
    End Property
    Public Property ItemText() As String Implements Unique.Model.IProgressModel.ItemText
        Get
            Return Me.lblItemDetails.Text
        End Get
        Set(ByVal value As String)
            Me.lblItemDetails.Text = value
            Me.lblItemDetails.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Resets the bar to its minimum before applying the new maximum, then shows the form.
    ''' </summary>
    Public Sub ShowGas(ByVal maxValue As Integer)
        Me.gasWait.Value = Me.gasWait.Minimum
        Me.gasWait.Maximum = maxValue
        Me.Show()
    End Sub
    ''' <summary>
    ''' Goes through Value so the clamp applies, e.g. value 95, maximum 100, update 10 gives 100.
    ''' </summary>
    Public Sub ProgressUpdate(ByVal updateBy As Integer)
        Me.Value += updateBy
    End Sub
    Public Property Value() As Integer Implements Unique.Model.IProgressModel.Value
        Get
            Return Me.gasWait.Value
        End Get
        Set(ByVal value As Integer)
            ' Only values above the maximum are clamped; lower values are passed on unchanged.
            If value > Me.MaximumValue Then
                Me.gasWait.Value = Me.MaximumValue
            Else
                Me.gasWait.Value = value
            End If
        End Set
    End Property

    Public Property MaximumValue() As Integer Implements Unique.Model.IProgressModel.MaximumValue
        Get
            Return Me.gasWait.Maximum
        End Get
        Set(ByVal value As Integer)
            Me.gasWait.Maximum = value
        End Set
    End Property

    Private Sub WorkerProcess_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WorkerProcess.DoWork
        Dim args As AsyncWorkerManager = TryCast(e.Argument, AsyncWorkerManager)
        Try
            If Not args Is Nothing Then
                ' The result is set before the call, so the completed handler still receives args
                ' when the process throws.
                e.Result = args
                args.ProcessMethod(sender, New AsyncEventArgs(args))
            End If
        Catch ex As Exception
            If Not args Is Nothing Then
                ' The exception is kept on args instead of escaping DoWork, so RunWorkerCompleted
                ' can read e.Result and report it itself.
                args.Exception = ex
            Else
                e.Result = ex
            End If
        End Try
    End Sub


    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles WorkerProcess.ProgressChanged
        ' Reports whose user state is not an IProgressModel are ignored.
        If TypeOf (e.UserState) Is IProgressModel Then
            Dim model As IProgressModel = DirectCast(Me, IProgressModel)
            Dim updateModel As IProgressModel = DirectCast(e.UserState, IProgressModel)

            ' The first report fixes the bar maximum from the update's MaximumValue.
            If Not Me.Visible Then Me.ShowGas(updateModel.MaximumValue)
            model.ItemText = updateModel.ItemText
            model.GroupText = updateModel.GroupText
            ' Value is set through the clamped setter, so an update above the maximum fills the
            ' bar.
            model.Value = updateModel.Value
        End If
    End Sub

    Private Sub WorkerProcess_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerProcess.RunWorkerCompleted
        Try
            Dim args As AsyncWorkerManager = TryCast(e.Result, AsyncWorkerManager)

            ' Without an AsyncWorkerManager result the form stays open and nothing else runs.
            If args Is Nothing Then
                Return
            End If
            ' The worker is destroyed and the form closed before the error or callback, so the
            ' callback runs with the form already closed.
            ObjectHelper.DestroyObject(Me.WorkerProcess)
            Me.Close()

            ' A captured exception is shown instead of calling the completion callback.
            If Not args.Exception Is Nothing Then
                DisplayMessage.ShowErrorForm(Nothing, args.Exception, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                Return
            End If

            If Not args Is Nothing AndAlso Not args.CompletedMethod Is Nothing Then
                ' The callback gets a fresh AsyncEventArgs over the same args, so it sees the Data
                ' given to StartProcess.
                args.CompletedMethod(sender, New AsyncEventArgs(args))
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Public Function GetPercentage() As Integer Implements IProgressModel.GetPercentage
        ' The percentage is computed by ProgressModel from this form's current Value and
        ' MaximumValue.
        Return ProgressModel.GetPercentage(Me)
    End Function

End Class
