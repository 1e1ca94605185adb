' These tests pass word lists to CommandLineManager.ProcessCommandLine as a ReadOnlyCollection and
' check the flags it returns. Switches match regardless of case, SAFE also sets NoNotify, and END
' stops processing of the words after it. CEDCPATH takes the next word as the service path. The
' help text must hold each switch's key followed by its help on the next line.
Imports CAIRS.Code

''' <summary>The client's command line: the switches Main keeps as its start-up flags.</summary>
Public Class CommandLineManagerTests

    Private Shared Function Parse(ParamArray args() As String) As CommandLineManager
        Return CommandLineManager.ProcessCommandLine(New ReadOnlyCollection(Of String)(args))
    End Function

    <Fact>
    Public Sub SwitchesSetTheirFlagsInAnyCase()
        ' Lower-case, mixed-case and underscored words all set their flags. Switches that are not
        ' given stay False.
        Dim m = Parse("debug", "LineClassCode", "show_mass_set_delete")
        Assert.True(m.Debug)
        Assert.True(m.LineClassCode)
        Assert.True(m.ShowMassSetDelete)
        Assert.False(m.SafeMode)
        Assert.False(m.UserNeedsHelp)
    End Sub

    <Fact>
    Public Sub SafeModeAlsoTurnsNotificationsOff()
        Dim m = Parse("SAFE")
        Assert.True(m.SafeMode)
        Assert.True(m.NoNotify)
    End Sub

    <Theory>
    <InlineData("HELP")>
    <InlineData("?")>
    <InlineData("/?")>
    Public Sub EachHelpSwitchAsksForHelp(ByVal arg As String)
        Assert.True(Parse(arg).UserNeedsHelp)
    End Sub

    <Fact>
    Public Sub EndStopsProcessing()
        ' SAFE comes after END, so it is never read.
        Dim m = Parse("DEBUG", "END", "SAFE")
        Assert.True(m.Debug)
        Assert.False(m.SafeMode)
    End Sub

    <Fact>
    Public Sub ServicePathIsTheWordAfterCedcPath()
        Assert.Equal("https://host/LORVEBEX/Service.asmx", Parse("CEDCPATH", "https://host/LORVEBEX/Service.asmx").LORVEBEXPath)
        ' A word after any other switch is ignored.
        Assert.Null(Parse("DEBUG", "https://host/LORVEBEX/Service.asmx").LORVEBEXPath)
    End Sub

    <Fact>
    Public Sub HelpTextListsEverySwitch()
        Dim text As String = CommandLineManager.CommandArgs.GetHelpText()
        For Each item In CommandLineManager.CommandArgs.GetHelp()
            ' Each key must be followed directly by its help text after a newline.
            Assert.Contains(item.Key & vbNewLine & item.HelpText, text)
        Next
    End Sub

End Class
