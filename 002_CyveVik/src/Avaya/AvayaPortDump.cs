/*
 * Builds a list of switch ports in one of two ways. Live, it runs "List Config Stat" over SSH and
 * pages through the screens. From file, it parses page captures supplied in RawPortsList. Setting
 * RawPortsList to a non-null list switches the object into file mode, so it must be set before the
 * request runs. Each page's text goes through ParsePage, which matches board rows and passes each
 * row's port cells to LoadPortsAddToQueue. That method queues one record per port (two per BRI
 * LINE port) on SwitchPortsReadyToSync and returns port keys, which are gathered in one set so
 * repeated keys count once.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using static CyveVik.Constants.Avaya;

namespace CyveVik.Avaya
{
    public class AvayaPortDump : AvayaRequest
    {
        /// <summary>
        /// Number of distinct port keys from the last completed live listing. A BRI LINE port
        /// counts twice, once per channel, and file mode never sets this.
        /// </summary>
        int totalPorts = 0;
        /// <summary>
        /// Matches one board row of terminal output, whose columns are separated by
        /// cursor-positioning sequences ESC[row;colH. BOARDNUMBER is either two digits, a non-digit
        /// and two digits, or three digits, a non-digit and one digit. Board type, code, two
        /// one-character suffixes and vintage follow. PORTS takes the remaining text, escape
        /// sequences included, up to the end anchor.
        /// </summary>
        private Regex _LcsRegex = new Regex(@"(?<BOARDNUMBER>\d{2}\D\d{2}|\d{3}\D\d{1})\s*\x1b\[\d{1,2};\d{1,2}H(?<BOARDTYPE>[\w\s]+)\x1b\[\d{1,2};\d{1,2}H(?<CODE>[\s\w]*)\s*\x1b\[\d{1,2};\d{1,2}H(?<SUF1>\w?)\s*\x1b\[\d{1,2};\d{1,2}H(?<SUF2>\w?)\s*\x1b\[\d{1,2};\d{1,2}H(?<VINTAGE>[\w\s]+)\s*\x1b(?<PORTS>[\w\[\];\x1b\s-~]+)$");

        private bool _PortDumpComplete = false;
        public delegate void PortDumpCompleteDel();
        public event PortDumpCompleteDel PortDumpCompleteEvent;

        protected override string SwitchAction { get {return "PortDump"; } }

        public AvayaPortDump()
        {
            // The queue is created here and filled only by LoadPortsAddToQueue.
            SwitchPortsReadyToSync = new ConcurrentQueue<AvayaPortRecord>();
        }

        /// <summary>
        /// Chooses the file branch in DoSwitchRequest and DoAvayaRequest.
        /// </summary>
        private bool _SyncingFromFile { get; set; }

        private List<string> _RawPortList {get;set;}
        public List<string> RawPortsList
        {
            get
            {
                return _RawPortList;
            }
            set
            {
                // Only a non-null list turns file mode on. Assigning null later stores null but
                // leaves file mode on.
                if (value != null) _SyncingFromFile = true;
                _RawPortList = value;
            }
        }

        /// <summary>
        /// In file mode the base request is skipped and DoAvayaRequest runs directly with a null
        /// connection, which the file branch never uses.
        /// </summary>
        protected override void DoSwitchRequest(bool printCommLog)
        {
            if (!_SyncingFromFile)
            {
                base.DoSwitchRequest(printCommLog);
            }
            else
            {
                DoAvayaRequest(null);
            }
        }

        protected override void DoAvayaRequest(SshAvaya connx)
        {
            if (_SyncingFromFile)
            {
                ParseSwitchPortsLists_NoSwitchConnection();
            }
            else
            {
                LogComm("Sending List Config Station");

                //list Config Station command appends 'Station' to 'Stat'.
                connx.SendCommand("List Config Stat", true, true);

                //we want to account for duplicate and rows
                HashSet<string> portList = new HashSet<string>();

                // Paging starts at page 1. The page number only feeds the log line and the error
                // text.
                CycleThroughPage(connx, portList, 1);
            }
        }

        /// <summary>
        /// Pages are parsed in list order into one set. The set removes duplicate keys only: the
        /// queue gets a record each time a row is parsed.
        /// </summary>
        private void ParseSwitchPortsLists_NoSwitchConnection()
        {
            HashSet<string> portList = new HashSet<string>();

            for(int i = 0; i < RawPortsList.Count(); i++)
            {
                string page = RawPortsList[i];
                ParsePage(portList, page);
            }
        }
        
        /// <summary>
        /// Reads one page per call and recurses. A "press NEXT PAGE" prompt means more pages
        /// follow, so the page is parsed, NEXTPAGE is sent and the next call handles page
        /// pageNum+1. Otherwise the completion message marks the last page, which is parsed before
        /// CANCEL closes the listing. A null result from both waits ends in an exception naming the
        /// page. Recursion depth equals the page count.
        /// </summary>
        private HashSet<string> CycleThroughPage(SshAvaya connx, HashSet<string> portList, int pageNum)
        {
            string page = connx.WaitForData("press NEXT PAGE to continue", WaitTimeRegular);
            if (page != null)
            {
                ParsePage(portList, page);

                //send the NEXTPAGE key
                connx.SendCommand(KeyCommands.NEXTPAGE);

                return CycleThroughPage(connx, portList, ++pageNum);
            }

            page = connx.WaitForData("Command successfully completed", WaitTimeRegular);
            if (page != null)
            {
                ParsePage(portList, page);

                connx.SendCommand(KeyCommands.CANCEL);

                //this will give us the total ports in the switch
                totalPorts = portList.Count();
                LogEvent(string.Format("Finished List Configuration Station ({0} pages, {1} ports)", pageNum, totalPorts), true);

                return portList;
            }
            throw new Exception(string.Format("Error finding List Config Stat data for page {0}", pageNum));
        }

        private void ParsePage(HashSet<string> portList, string page)
        {
            // Removing sequences such as [3;40H from PORTS leaves the ESC characters that
            // introduced them, so splitting on ESC yields one piece per screen cell.
            MatchCollection matches = _LcsRegex.Matches(page);

            foreach (Match match in matches)
            {
                string ports = System.Text.RegularExpressions.Regex.Replace(match.Groups["PORTS"].Value, @"\[\d{1,2};\d{1,2}H", string.Empty);
                var boardNumber = match.Groups["BOARDNUMBER"].Value.Trim();

                var code = match.Groups["CODE"].Value.Trim();
                var suf1 = match.Groups["SUF1"].Value.Trim();
                var suf2 = match.Groups["SUF2"].Value.Trim();
                var vintage = match.Groups["VINTAGE"].Value.Trim();

                var boardType = match.Groups["BOARDTYPE"].Value.Trim();

                // Rows whose port area is only whitespace queue nothing.
                if (!string.IsNullOrEmpty(ports.Trim()))
                {
                    portList.UnionWith(LoadPortsAddToQueue(ports.Split('\x1b'), boardNumber, boardType, code, suf1, suf2, vintage));
                }
            }
        }

        /// <summary>
        /// Each non-empty piece that starts with two digits, or is exactly u, p or t, yields a
        /// port. Every other piece is ignored.
        /// </summary>
        private HashSet<string> LoadPortsAddToQueue(string[] portPieces, string boardNumber, string boardType, string code, string suf1, string suf2, string vintage)
        {
            string[] whatIsUnassigned = new string[] { "u", "p", "t" };

            HashSet<string> listOfPortAssignments = new HashSet<string>();

            for (int i = 0; i < portPieces.Length; i++)
            {
                string portNumber = portPieces[i].Trim();

                if (string.IsNullOrEmpty(portNumber))
                {
                    continue;
                }
                else if (Regex.IsMatch(portNumber, @"^\d{2}") || whatIsUnassigned.Any(unassigned => unassigned == portNumber))
                {
                    //we will get two-digit numbers 01, 02, 03, etc
                    // and some characters that indicate unassigned like u, p, or t
                    string portName = string.Empty;

                    // The port suffix is the piece's index in the split array, counting skipped
                    // empty pieces, padded to two digits. Board 01A03 with index 4 gives 01A0304;
                    // index 12 gives 01A0312.
                    if (i < 10)
                    {
                        portName = boardNumber + "0" + i;
                    }
                    else
                    {
                        portName = boardNumber + i;
                    }

                    if (boardType != "BRI LINE")
                    {
                        var portB = new AvayaPortRecord
                        {
                            Port_Name = portName,
                            Board_Type = boardType,
                            Board_Number = boardNumber,
                            Code = code,
                            Suf1 = suf1,
                            Suf2 = suf2,
                            Vintage = vintage
                        };

                        SwitchPortsReadyToSync.Enqueue(portB);
                        listOfPortAssignments.Add(portB.Port_Name);
                    }

                    // A BRI LINE port becomes two records that share the port name and differ in
                    // Channel. Their keys get _A and _B so both survive in the set.
                    if (boardType == "BRI LINE")
                    {
                        var channelA = new AvayaPortRecord
                        {
                            Port_Name = portName,
                            Board_Type = boardType,
                            Board_Number = boardNumber,
                            Code = code,
                            Suf1 = suf1,
                            Suf2 = suf2,
                            Vintage = vintage,
                            Channel = "A"
                        };
                        SwitchPortsReadyToSync.Enqueue(channelA);
                        listOfPortAssignments.Add(channelA.Port_Name + "_A");

                        var channelB = new AvayaPortRecord
                        {
                            Port_Name = portName,
                            Board_Type = boardType,
                            Board_Number = boardNumber,
                            Code = code,
                            Suf1 = suf1,
                            Suf2 = suf2,
                            Vintage = vintage,
                            Channel = "B"
                        };
                        SwitchPortsReadyToSync.Enqueue(channelB);
                        listOfPortAssignments.Add(channelB.Port_Name + "_B");
                    }
                }
            }
            // The caller merges these keys into its set; the records are already queued by this
            // point.
            return listOfPortAssignments;
        }

        /// <summary>
        /// Will throw an event bubble up to clients as soon as this is set to true
        /// </summary>
        public bool PortDumpComplete
        {
            get { return _PortDumpComplete; }
            set
            {
                _PortDumpComplete = value;
                // Assigning false only stores the value, while each assignment of true raises the
                // event again.
                if (value)
                {
                    // Raised only when a handler is attached.
                    PortDumpCompleteEvent?.Invoke();
                }
            }
        }

        /// <summary>
        /// The public setter lets a caller replace the queue that the parser fills.
        /// </summary>
        public ConcurrentQueue<AvayaPortRecord> SwitchPortsReadyToSync { get; set; }
    }
}
