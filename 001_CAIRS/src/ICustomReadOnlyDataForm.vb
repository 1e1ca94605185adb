''' <summary>
''' Contract for forms that raise reload requests and reload existing data or a new record.
''' </summary>
Public Interface ICustomReadOnlyDataForm
    Event ReloadRequested(ByVal sender As Object, ByVal e As ReloadEventArgs)
    Function ReloadExistingData() As Boolean
    Function ReloadNewRecord() As Boolean
End Interface
