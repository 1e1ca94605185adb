' Adapts the Cancel flag of a DoWorkEventArgs to ICancellable. Reads and writes pass straight
' through to the wrapped args, so a change here is seen by the worker's own event.
Namespace BaseClass.Cancel
''' <summary>
''' Adaptor from DoWorkEventArgs
''' </summary>
''' <remarks></remarks>
Public Class WorkerCancellableArgs
    Implements ICancellable

    Private m_args As System.ComponentModel.DoWorkEventArgs

    Public Sub New(ByVal e As System.ComponentModel.DoWorkEventArgs)
        m_args = e
    End Sub

    Public Property Cancel() As Boolean Implements ICancellable.Cancel
        Get
            Return m_args.Cancel
        End Get
        Set(ByVal value As Boolean)
            m_args.Cancel = value
        End Set
    End Property
End Class
End Namespace
