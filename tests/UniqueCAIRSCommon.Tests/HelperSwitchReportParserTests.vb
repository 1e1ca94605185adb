' Tests the CS1000 switch report parser on a configured-sets print. The report bytes are ASCII
' text, and the report name carries the Configured_Sets action as a number. The parser gives one
' row per key of each TN block, and a block with no keys still gives one row.
Imports Unique.CAIRS.Common.Helpers.SwitchSync.Parser
Imports Fields = Unique.CAIRS.Common.Schema.Utility.SwitchReportFields.CS1000.ConfiguredSet

Public Class HelperSwitchReportParserTests

    ''' <summary>
    ''' A CS1000 terminal number print: one block per TN, a set row per key, with the key's own
    ''' prompts (NAME) on that key and the set's prompts (CLS continued on the next line) on every key.
    ''' </summary>
    <Fact>
    Public Sub ACs1000PrintGivesOneRowPerKeyOfEachTerminalNumber()
        ' A blank line ends the first TN block, and indented lines continue the prompt above them
        ' (CLS, KEY).
        Dim print As String = String.Join(vbCrLf,
            "DES  LOBBY",
            "TN   004 0 00 05",
            "TYPE 3904",
            "CLS  CTD FBD",
            "     HTD",
            "KEY  00 SCR 5100",
            "     01 ACD 6000 0 5101",
            "NAME JOHN SMITH",
            "",
            "TN   004 0 00 06",
            "TYPE 2616")
        Dim report As New Unique.DTO.Table.SwitchReports.DTOBasic With {
            .ReportName = CInt(Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets).ToString,
            .ReportData = System.Text.Encoding.ASCII.GetBytes(print)}

        Dim rows As DataTable = Factory.GetSwitchReportParser(Unique.DTO.Table.Switch.SwitchType.CS1000_M1).Parse(New SwitchReportData With {.Report = report})

        ' Two key rows come from the first TN and one keyless row from the second.
        Assert.Equal(3, rows.Rows.Count)
        Dim first As DataRow = rows.Rows(0), second As DataRow = rows.Rows(1), other As DataRow = rows.Rows(2)
        Assert.Equal({"00", "SCR", "5100", "004 0 00 05", "CTD FBD HTD", "LOBBY"},
                     {first(Fields.KEY.ToString), first(Fields.KEY_DIAL_TONE_FEATURE.ToString), first(Fields.DN.ToString), first(Fields.TN.ToString), first(Fields.OPTIONS.ToString), first(Fields.DES.ToString)})
        ' Key 01's ACD line gives 6000 as both its DN and its ACD pilot.
        Assert.Equal({"01", "6000", "6000", "JOHN SMITH", "3904"},
                     {second(Fields.KEY.ToString), second(Fields.DN.ToString), second(Fields.ACD_PILOT.ToString), second(Fields.NAME.ToString), second(Fields.TYPE.ToString)})
        Assert.True(first.IsNull(Fields.NAME.ToString))
        Assert.Equal({"004 0 00 06", "2616"}, {other(Fields.TN.ToString), other(Fields.TYPE.ToString)})
        Assert.True(other.IsNull(Fields.KEY.ToString))
    End Sub

End Class
