''' <summary>
''' Event data that carries one ModelState; the empty constructor leaves ModelState set to Nothing.
''' </summary>
Public Class ModelEventArgs
    Inherits EventArgs
    Public Property ModelState As ModelState
    Public Sub New(ByVal p_modelState As ModelState)
        Me.ModelState = p_modelState
    End Sub
    Public Sub New()
        'do nothing
    End Sub
End Class
