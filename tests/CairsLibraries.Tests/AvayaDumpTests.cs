/*
 * Tests of the switch dump parsers AvayaPortDump and AvayaSetDump, fed prepared screen text rather
 * than a live session. Board and Station build that text as a terminal session delivers it, with
 * ESC cursor-position sequences placing each field at a row and column. Each test sets
 * RawPortsList or RawSyncPhonesSwitchList, calls DoRequest(false) and reads the queued
 * SwitchPortsReadyToSync or SwitchSetsReadyToSync records. Run hooks both log events into a list
 * so any output is captured.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using CyveVik.Avaya;
using Xunit;

namespace CairsLibraries.Tests
{
    public class AvayaDumpTests
    {
        /// <summary>
        /// The escape character that opens every cursor-position sequence below.
        /// </summary>
        const string E = "\u001b";

        /// <summary>
        /// One line of a board listing: board number, board type, code TN793B, vintage 000004, then
        /// whatever port fields the test passes in.
        /// </summary>
        static string Board(string number, string type, string ports) =>
            number + " " + E + "[5;8H" + type + E + "[5;25HTN793B " + E + "[5;33H" + E + "[5;36H" + E + "[5;40H000004 " + E + "[0m" + ports;

        /// <summary>
        /// Both pages of a station display: extension shown with a dash after two digits, COR 3,
        /// product ID in two fields, name, port 01A0501, the button block, and a closing "Command
        /// aborted" line.
        /// </summary>
        static string Station(string ext, string name, string buttons) =>
            "display station " + ext + "\r\n" +
            E + "[0;7mPage   1 of   2" + E + "[0m" +
            E + "[3;1HExtension:" + E + "[3;20H" + ext.Substring(0, 2) + "-" + ext.Substring(2) + E + "[3;40HCOR:" + E + "[3;50H3" + E + "[0m" +
            E + "[4;2HProduct ID-Release: " + E + "[4;22HIP_Phone  " + E + "[4;33H6.8 " + E + "[4;47H" +
            E + "[5;1HName:" + E + "[5;20H" + name + E + "[5;40HPort:" + E + "[5;50H01A0501" + E + "[0m" +
            E + "[0;7mPage   2 of   2" + E + "[0m" +
            E + "[6;30HBUTTON ASSIGNMENTS" + buttons + E + "[23;0H" +
            "Command aborted";

        static T Run<T>(T request, List<string> log) where T : AvayaRequest
        {
            request.EventLogOutput += log.Add;
            request.CommLogOutput += log.Add;
            return request;
        }

        [Fact]
        public void PortDumpFromTextQueuesEachAssignedPort()
        {
            var log = new List<string>();
            var dump = Run(new AvayaPortDump(), log);
            // Five port slots at columns 47 to 59; the test expects only ports 01, 02 and 05
            // queued, so the blank slot and the one marked x are not treated as assigned.
            string ports = E + "[5;47H01" + E + "[5;50Hu" + E + "[5;53H  " + E + "[5;56Hx" + E + "[5;59H04";
            dump.RawPortsList = new List<string> { Board("01A05", "ANALOG LINE", ports) };

            var response = dump.DoRequest(false);

            Assert.True(response.Success, response.Exception?.ToString());
            var records = dump.SwitchPortsReadyToSync.ToList();
            // A port name is the board number plus the two-digit slot, so board 01A05 and slot 05
            // give 01A0505.
            Assert.Equal(new[] { "01A0501", "01A0502", "01A0505" }, records.Select(r => r.Port_Name));
            Assert.All(records, r => Assert.Equal("ANALOG LINE", r.Board_Type));
            Assert.Equal("TN793B", records[0].Code);
            Assert.Equal("000004", records[0].Vintage);
        }

        [Fact]
        public void PortDumpQueuesBothChannelsOfABriPort()
        {
            var log = new List<string>();
            var dump = Run(new AvayaPortDump(), log);
            // On a BRI LINE board one assigned port yields two records, channels A and B, with the
            // same port name.
            dump.RawPortsList = new List<string> { Board("002A1", "BRI LINE", E + "[5;47H01") };

            Assert.True(dump.DoRequest(false).Success);

            var records = dump.SwitchPortsReadyToSync.ToList();
            Assert.Equal(new[] { "A", "B" }, records.Select(r => r.Channel));
            Assert.All(records, r => Assert.Equal("002A101", r.Port_Name));
        }

        [Fact]
        public void SetDumpFromTextLoadsFieldsAndButtonsOfEachStation()
        {
            var log = new List<string>();
            var dump = Run(new AvayaSetDump(), log);
            bool listDone = false, dumpDone = false;
            dump.ListStationCompleteEvent += () => listDone = true;
            dump.StationDumpCompleteEvent += () => dumpDone = true;
            // Buttons 1 to 3 become StandardButtons; button 8, voice-mail 4000, is expected only
            // in Voicemail and not among the standard buttons.
            string buttons1 =
                E + "[7;1H 1:" + E + "[7;5Hcall-appr" +
                E + "[7;20H 2:" + E + "[7;24Hautodial  " + E + "[7;34H5551234" +
                E + "[8;1H 3:" + E + "[8;5Hbrdg-appr" + E + "[8;15H B:" + E + "[8;18H1" + E + "[8;20H E:" + E + "[8;23H2000" +
                E + "[9;1H 8:" + E + "[9;5Hvoice-mail" + E + "[9;16H 4000";
            dump.RawSyncPhonesSwitchList = new StringBuilder(Station("1234", "Smith, Ann", buttons1) + Station("1235", "Jones, Bo", ""));

            var response = dump.DoRequest(false);

            Assert.True(response.Success, response.Exception?.ToString());
            Assert.True(listDone && dumpDone);
            // TotalListStationSets counts the stations found in the text, here two.
            Assert.Equal(2, dump.TotalListStationSets);
            var sets = dump.SwitchSetsReadyToSync.ToList();
            Assert.Equal(new[] { "1234", "1235" }, sets.Select(s => s.Extension));

            var first = sets[0];
            Assert.Equal("Smith, Ann", first.Name);
            Assert.Equal(3, first.COR);
            Assert.Equal("01A0501", first.Port);
            // The two product fields are joined with the first one's trailing spaces kept:
            // "IP_Phone  " and "6.8".
            Assert.Equal("IP_Phone  6.8", first.Product_ID_Release);
            Assert.Equal("4000", first.Voicemail);
            Assert.Equal(new[] { 1, 2, 3 }, first.StandardButtons.Keys.OrderBy(k => k));
            // A call-appr button takes the station's own extension as its text; autodial becomes
            // "Autodial" with the number as options; brdg-appr takes its E: extension as text and
            // keeps the button type as options.
            Assert.Equal("1234", first.StandardButtons[1].ButtonText);
            Assert.Equal("Autodial", first.StandardButtons[2].ButtonText);
            Assert.Equal("5551234", first.StandardButtons[2].ButtonOptions);
            Assert.Equal("2000", first.StandardButtons[3].ButtonText);
            Assert.Equal("brdg-appr", first.StandardButtons[3].ButtonOptions);

            // A station shown with no buttons gets its own call appearance on button 1.
            var second = sets[1];
            Assert.Equal("call-appr", second.StandardButtons[1].ButtonOptions);
            Assert.Equal("1235", second.StandardButtons[1].ButtonText);
        }

        [Fact]
        public void SetDumpWithoutCompletionHandlerQueuesTheStation()
        {
            var log = new List<string>();
            var dump = Run(new AvayaSetDump(), log);
            dump.RawSyncPhonesSwitchList = new StringBuilder(Station("1234", "Smith, Ann", ""));

            var response = dump.DoRequest(false);

            Assert.True(response.Success, response.Exception?.ToString());
            Assert.Equal(new[] { "1234" }, dump.SwitchSetsReadyToSync.Select(s => s.Extension));
        }
    }
}
