Imports System.IO
Imports System.Text

''' <summary>
''' A switch report as a switch sync reads it: an EWSD full switch dump parsed into set devices
''' (SwitchReportParser.EWSD.FullSwitchDump), and the dial plan that turns a switch's number into the
''' program's number (SwitchSync.ConvertedDialPlan, as the HiPath parser calls it).
''' </summary>
Public Class SwitchReportParsingTests

    <Fact>
    Public Sub ADumpKeyThatIsBlankInEveryRecordIsParsed()
        ' One voice line whose COS is blank, as a switch prints a key with no value.
        Dim dump As String = String.Join(vbCrLf, "VIEW = DNCT", "CT = VI", "DN = 5551234", "EQN = 10-1-2-3", "CAT = MS", "COS = ", "")
        Dim parser As New Unique.CAIRS.DAO.SwitchReportParser.EWSD.FullSwitchDump(New MemoryStream(Encoding.ASCII.GetBytes(dump)))

        Dim row As DataRow = parser.ParseFile().Tables("EWSDSetDevice").Rows.Cast(Of DataRow).Single()

        Assert.Equal("5551234", row("Number"))
        Assert.Equal("10-1-2-3", row("Port"))
    End Sub

    <Fact>
    Public Sub ANumberLongerThanTheDialPlanIsNotConverted()
        ' Dial plan row as NumberPlanMainBySwitch gives it: prefix 9, switch prefix 555, four digits.
        Dim plan As New DataTable
        plan.Columns.Add("GUID")
        plan.Columns.Add("Prefix")
        plan.Columns.Add("PrefixAdd")
        plan.Columns.Add("Digits", GetType(Integer))
        plan.Rows.Add("x", "9", "555", 4)
        Dim sync As New Unique.CAIRS.DAO.SwitchSync

        Assert.Equal("91234", sync.ConvertedDialPlan(plan, "5551234", True))
        Assert.Equal("15551234", sync.ConvertedDialPlan(plan, "15551234", True))
    End Sub

End Class
