''' <summary>
''' Exchanges two variables of any type through ByRef and a temporary.
''' </summary>
Public Class Swap(Of T)
    Public Shared Sub DoSwap(ByRef first As T, ByRef second As T)

        Dim temp As T = first
        first = second
        second = temp
    End Sub
End Class
