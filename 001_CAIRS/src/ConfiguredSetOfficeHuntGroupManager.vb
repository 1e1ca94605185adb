''' <summary>
''' The office hunt group side of a configured set: ConfiguredSet creates one per set (exposed as
''' OfficHuntGroupManagement) and disposes it with the set, which releases the set it was made for.
''' </summary>
Public Class ConfiguredSetOfficeHuntGroupManager
    Implements IDisposable

    Protected confSet As ConfiguredSet

    Sub New(ByVal confSet As ConfiguredSet)
        Me.confSet = confSet
    End Sub

    ''' <summary>Releases the configured set; calling it again does nothing.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        confSet = Nothing
        GC.SuppressFinalize(Me)
    End Sub
End Class
