Namespace BaseClass.Cancel

''' <summary>
''' Reveals cancel is not supported in this context.  Raises exception if 'cancel' is called
''' </summary>
''' <remarks></remarks>
Public Class NotCancellable
    Implements ICancellable

    ''' <summary>
    ''' Reading Cancel always gives False. Any assignment, even False, throws an
    ''' ApplicationException.
    ''' </summary>
    Public Property Cancel() As Boolean Implements ICancellable.Cancel
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            Throw New ApplicationException("Cancel is not supported in this context.")
        End Set
    End Property
End Class
End Namespace
