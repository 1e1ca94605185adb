''' <summary>
''' Event data reporting whether a data load succeeded, with its model state.
''' </summary>
Public Class AfterDataLoadedAsyncEventArgs
    Inherits System.EventArgs

    Public Property Successful As Boolean
    Public Property ModelState As Unique.Utilities.ModelState

End Class
