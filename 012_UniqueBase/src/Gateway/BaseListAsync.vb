' Turns the completion of an asynchronous gateway call into one GatewayAsyncCompleted callback
' that carries either the deserialized business object or the error. Subclasses say how to pull
' the reply bytes out of their SOAP or WCF completion args, and they do the direct work in the
' background worker's DoWork. Each completion handler here builds an AsyncGatewayEventArgs and
' passes it to the delegate given to the constructor.
Imports System.ComponentModel
Imports Unique.Utilities
Imports Unique.Utilities.Search

Namespace Gateway
Friend MustInherit Class BaseListAsync(Of BO As {IBusinessBase}, SoapArgs As AsyncCompletedEventArgs, WcfArgs As AsyncCompletedEventArgs)
    ''' <summary>
    ''' Set once by the constructor and invoked by every completion handler, so a Nothing delegate
    ''' throws when the call completes.
    ''' </summary>
    Private _asyncCompleted As GatewayAsyncCompleted
    Protected _ser As New Serialize
    Protected MustOverride Function GetResult(ByVal asyncCompletedArgs As SoapArgs) As Byte()
    Protected MustOverride Function GetResult(ByVal asyncCompletedArgs As WcfArgs) As Byte()
    Private Function GetSoapAsyncArgs(ByVal e As SoapArgs) As AsyncGatewayEventArgs
        Dim args As New AsyncGatewayEventArgs
        ' GetResult is skipped when the call failed, so the callback gets ReturnValue Nothing
        ' together with the error.
        If e.Error Is Nothing Then
            Dim result() As Byte = GetResult(e)
            args.ReturnValue = DirectCast(_ser.DeserializeBinary(result), BO)
        End If
        args.Error = e.Error
        Return args
    End Function
    Protected Sub WebAsyncCompleted(ByVal sender As Object, ByVal e As SoapArgs)
        _asyncCompleted.Invoke(sender, GetSoapAsyncArgs(e))
    End Sub
    Private Function GetWcfAsyncArgs(ByVal e As WcfArgs) As AsyncGatewayEventArgs
        ' Here GetResult and deserialization run whether or not e.Error is set.
        Dim result() As Byte = GetResult(e)
        Dim args As New AsyncGatewayEventArgs
        args.ReturnValue = DirectCast(_ser.DeserializeBinary(result), BO)
        args.Error = e.Error
        Return args
    End Function
    Protected Sub WebAsyncCompleted(ByVal sender As Object, ByVal e As WcfArgs)
        _asyncCompleted.Invoke(sender, GetWcfAsyncArgs(e))
    End Sub
    Public Sub New(ByVal asyncCompleted As GatewayAsyncCompleted)
        MyBase.New()
        _asyncCompleted = asyncCompleted
    End Sub
    Protected WithEvents directConnectBackgroundWorker As New System.ComponentModel.BackgroundWorker
    Protected MustOverride Sub directConnectBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles directConnectBackgroundWorker.DoWork

    Private Sub directConnectBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles directConnectBackgroundWorker.RunWorkerCompleted
        ' Result is read only when Error is Nothing, because RunWorkerCompletedEventArgs.Result
        ' throws when the work failed. DoWork must leave a BO or Nothing in e.Result, or the cast
        ' throws here.
        _asyncCompleted(sender, New AsyncGatewayEventArgs With {.ReturnValue = If(e.Error Is Nothing, DirectCast(e.Result, BO), Nothing), .Error = e.Error})
    End Sub

End Class
End Namespace
