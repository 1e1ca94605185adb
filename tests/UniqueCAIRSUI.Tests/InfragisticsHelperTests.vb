' Checks that InfragisticsHelper.RemoveHooksToStaticEvents detaches listeners from the static
' Office2007ColorTable.ColorSchemeChanged event, so a later scheme change no longer reaches the
' counter the test attached.
Imports Infragistics.Win
Imports Unique.CAIRS.UI.DisposeHelp

Public Class InfragisticsHelperTests

    <Fact>
    Public Sub RemoveHooksToStaticEvents_UnhooksTheColourSchemeListeners()
        Dim calls As Integer = 0
        AddHandler Office2007ColorTable.ColorSchemeChanged, Sub(s, e) calls += 1
        Office2007ColorTable.ColorScheme = Office2007ColorScheme.Black
        Assert.Equal(1, calls)

        InfragisticsHelper.RemoveHooksToStaticEvents()
        Office2007ColorTable.ColorScheme = Office2007ColorScheme.Blue

        Assert.Equal(1, calls)
    End Sub
End Class
