Namespace BaseClass
''' <summary>
''' Subclasses put their cleanup in DoDispose, which runs at most once, on the first successful
''' Dispose call.
''' </summary>
Public MustInherit Class DisposableBase : Implements IDisposable
    Private disposedValue As Boolean = False ' To detect redundant calls

    Protected MustOverride Sub DoDispose()

    ' IDisposable
    Private Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                DoDispose()
            End If

        End If
        ' This is reached only after DoDispose returns. If DoDispose throws, the flag stays False
        ' and a later Dispose tries again.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ''' <summary>
    ''' Use to check if disposed
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsDisposed() As Boolean
        Get
            Return disposedValue
        End Get
    End Property

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
