Namespace Schema
    Partial Public Class View

        ''' <summary>
        ''' Starting capacity of the StringBuilder a view uses to build its select query text (the
        ''' size most views use); the builder grows past it when the text is longer.
        ''' </summary>
        Friend Const sqlTextCapacity As Integer = 1024

    End Class
End Namespace
