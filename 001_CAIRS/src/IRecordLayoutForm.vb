''' <summary>
''' Disposable layout form contract: show, refresh the current layout, and react before the layout
''' closes.
''' </summary>
Public Interface IRecordLayoutForm
    Inherits IDisposable
    Sub ShowLayout()
    Sub RefreshCurrentLayout()
    Sub BeforeLayoutClosed()
End Interface
