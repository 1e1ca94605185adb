/*
 * Collects station records from the switch in one of two modes. Live, it takes numbers from
 * DnListToSync or from paging through "list station". For each number it pages through "display
 * station" and then "status station", loading fields and buttons into one AvayaSwitchRecord that
 * is queued on SwitchSetsReadyToSync. From file, chosen by giving RawSyncPhonesSwitchList a
 * non-null builder, it splits the capture on "Command aborted", parses each chunk's pages the same
 * way and merges neighbouring chunks for the same extension through _LastSet. Both modes raise
 * ListStationComplete before stations are read and StationDumpComplete at the end, with per-record
 * events as records are queued or, live, fail.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using static CyveVik.Constants.Avaya;

namespace CyveVik.Avaya
{
    public class AvayaSetDump : AvayaRequest
    {
        #region properties

        protected override string SwitchAction
        {
            get { return _SyncingFromFile ? "SetDump - SYNCING FROM FILE" : "SetDump"; }
        }

        public ConcurrentQueue<AvayaSwitchRecord> SwitchSetsReadyToSync { get; set; }

        private StringBuilder _RawSyncPhonesSwitchList;
        public StringBuilder RawSyncPhonesSwitchList
        {
            get { return _RawSyncPhonesSwitchList; }
            set
            {
                // As in the port dump, a non-null value turns file mode on and nothing here turns
                // it off.
                if (value != null) _SyncingFromFile = true;

                _RawSyncPhonesSwitchList = value;
            }
        }

        /// <summary>
        /// When non-empty, only these numbers are read and list station is not sent. Duplicates
        /// collapse when the list is converted to a set.
        /// </summary>
        public List<string> DnListToSync { get; set; }

        #endregion

        #region events

        public delegate void ListStationCompleteDel();
        public event ListStationCompleteDel ListStationCompleteEvent;
        private bool _ListStationComplete = false;
        /// <summary>
        /// Will throw an event bubble up to clients as soon as this is set to true
        /// </summary>
        public bool ListStationComplete
        {
            get { return _ListStationComplete; }
            set
            {
                _ListStationComplete = value;
                if (value)
                {
                    ListStationCompleteEvent?.Invoke();
                }
            }
        }

        public delegate void StationDumpCompleteDel();
        public event StationDumpCompleteDel StationDumpCompleteEvent;
        private bool _StationDumpComplete = false;
        /// <summary>
        /// Will throw an event bubble up to clients as soon as this is set to true
        /// </summary>
        public bool StationDumpComplete
        {
            get { return _StationDumpComplete; }
            set
            {
                _StationDumpComplete = value;
                if (value)
                {
                    StationDumpCompleteEvent?.Invoke();
                }
            }
        }

        public delegate void SwitchRecordFailedToAddToQueueDel(Exception ex);
        public event SwitchRecordFailedToAddToQueueDel SwitchRecordFailedToAddToQueueEvent;

        public delegate void SwitchRecordAddedToQueueDel();
        public event SwitchRecordAddedToQueueDel SwitchRecordAddedToQueueEvent;
        #endregion

        /// <summary>
        /// Total of distinct numbers to read. It comes from list station, DnListToSync or the
        /// display commands found in a capture, and is not a progress count.
        /// </summary>
        public int TotalListStationSets = 0; //totalset
        private bool _SyncingFromFile = false;
        /// <summary>
        /// File mode only: the record still being filled, carried across chunks so the display and
        /// status captures of one extension end up in one record.
        /// </summary>
        private AvayaSwitchRecord _LastSet = null;
        /// <summary>
        /// Gathers every "field --&gt; value" pair seen across all pages and all records of this
        /// instance, without duplicates.
        /// </summary>
        private HashSet<string> fieldValList = new HashSet<string>();

        public AvayaSetDump()
        {
            SwitchSetsReadyToSync = new ConcurrentQueue<AvayaSwitchRecord>();
        }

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
                LogEvent("Syncing from file", true);
                ParseSwitchSetLists_NoSwitchConnection();
                StationDumpComplete = true;
            }
            else
            {
                HashSet<string> dnList = null;
                if (DnListToSync != null && DnListToSync.Count() > 0)
                {
                    LogEvent(string.Format("Syncing only {0} Number(s)", DnListToSync.Count()), true);
                    dnList = DnListToSync.ToHashSet();
                    TotalListStationSets = dnList.Count();
                    if (TotalListStationSets == 0) throw new Exception("Performing sync for finite amount of numbers.  There are no numbers to be found.");
                }
                else
                {
                    dnList = GetDnListFromListStation(connx);
                }

                // Raised before any station is read.
                ListStationComplete = true;

                foreach (var dn in dnList)
                {
                    // A fresh record per number, so a failed number leaves nothing in the records
                    // that follow.
                    var aSet = new AvayaSwitchRecord();
                    
                    try
                    {
                        if (string.IsNullOrEmpty(dn))
                        {
                            throw new Exception("DN is blank or unrecognized format");
                        }

                        // Display and status output both load into the same record. Each is
                        // followed by a wait for the Command: prompt before the next command is
                        // sent.
                        connx.SendCommand("display station " + dn, true, true);
                        LoadStationPages(dn, aSet, connx);

                        var test = connx.WaitForData("Command:", WaitTimeRegular);
                        if (test == null) throw new Exception("Error retrieving Command after Display Station: prompt after gathering record data");

                        connx.SendCommand("status station " + dn, true, true);
                        LoadStationPages(dn, aSet, connx);

                        test = connx.WaitForData("Command:", WaitTimeRegular);
                        if (test == null) throw new Exception("Error retrieving Command after Status Station: prompt after gathering record data");
                    }
                    catch(Exception e)
                    {
                        LogEvent(string.Format("Error gathering data for switch record: {0} -Details- {1}", dn, e), true);

                        // CANCEL and a wait for Command: return the terminal to the prompt so the
                        // next number starts from there.
                        connx.SendCommand(KeyCommands.CANCEL);
                        connx.WaitForData("Command:", WaitTimeRegular);

                        if(SwitchRecordFailedToAddToQueueEvent != null)
                        {
                            SwitchRecordFailedToAddToQueueEvent(e);
                        }
                        continue;
                    }

                    // Only records read without error are queued.
                    AddRecordToQueue(aSet);
                }
                StationDumpComplete = true;
            }
        }

        /// <summary>
        /// A record with no standard buttons gets one in slot 1: its text is the extension, its
        /// options call-appr and its group HBUTTON ASSIGNMENTS. The added event fires after the
        /// enqueue, so a handler already finds the record on the queue.
        /// </summary>
        private void AddRecordToQueue(AvayaSwitchRecord aSet)
        {
            if(aSet.StandardButtons.Count() == 0)
            {
                AvayaSwitchButton voiceMailPermanent = Avaya.AvayaSwitchButton.GetNewButton(aSet.Extension, 1.ToString(), "call-appr", "HBUTTON ASSIGNMENTS");
                aSet.StandardButtons[1] = voiceMailPermanent;
            }

            SwitchSetsReadyToSync.Enqueue(aSet);

            if (SwitchRecordAddedToQueueEvent != null)
            {
                SwitchRecordAddedToQueueEvent();
            }
        }

        /// <summary>
        /// Merging example: chunks for "display station 1234567" and then "status station 1234567"
        /// share an extension, so the second chunk adds to _LastSet. A later chunk for another
        /// number queues that record and starts a new one. A chunk with no station command keeps
        /// adding to _LastSet. The final record is queued after the loop because no later chunk
        /// exists to trigger it.
        /// </summary>
        private void ParseSwitchSetLists_NoSwitchConnection()
        {
            //need to set the total records
            List<string> dnList = SetTotalRecordsWithoutListStation(RawSyncPhonesSwitchList);

            string[] wholeThingSplit = RawSyncPhonesSwitchList.ToString().Split(new[] { "Command aborted" }, StringSplitOptions.RemoveEmptyEntries);
            foreach (var fullRawSwitchSet in wholeThingSplit)
            {
                var aSet = LoadNewOrExisting_AddLastToQueue(fullRawSwitchSet);
                // Chunks are cut at the reverse-video banner "Page n of m" so each page is parsed
                // on its own. Unlike live mode, buttons are searched for on every page.
                string[] rgx = Regex.Split(fullRawSwitchSet.ToString(), @"\e\[0;7mPage\s+\d+\s?of\s+\d+\e\[0m", RegexOptions.ExplicitCapture);

                for (int z = 0; z < rgx.Length; z++)
                {
                    var p = rgx[z];
                    // Label and value must sit on the same screen row, because the backreference
                    // \1 requires the value's cursor row to equal the label's. Example:
                    // ESC[5;2HType: ESC[5;20H9611ESC gives FIELD Type and VALUE 9611.
                    var generalRegex = new Regex(@"\[(\d+);\d+H(?<FIELD>[\d,\s,\w,/,-,\.,\s-\s]+)(:|\?)\s?\e\[(\1);\d+H(?<VALUE>.+?)\e");

                    var fieldValueMatches = generalRegex.Matches(p);

                    LoadFields(aSet, fieldValueMatches, p);

                    CheckForAndLoadButtons(aSet, p);
                }

                // A record whose pages never set Extension is neither kept as _LastSet nor queued.
                if (aSet.Extension != null)
                {
                    _LastSet = aSet;
                }
            }

            if(_LastSet != null)
            {
                AddRecordToQueue(_LastSet);
            }
        }

        /// <summary>
        /// Besides counting, this raises ListStationComplete, matching the point live mode reaches
        /// after list station. It accepts disp or display and stat or station in any case, with 3
        /// to 10 digits.
        /// </summary>
        private List<string> SetTotalRecordsWithoutListStation(StringBuilder rawSyncPhonesSwitchList)
        {
            // Counts distinct extensions shown by display commands in the capture.
            Regex reg = new Regex(@"(display|disp)\s(station|stat)\s(?<DN>\d{3,10})", RegexOptions.IgnoreCase);
            HashSet<string> dnList = new HashSet<string>();
            
            MatchCollection matches = reg.Matches(rawSyncPhonesSwitchList.ToString());
            if (matches.Count > 0)
            {
                foreach (	Match match in matches)
                {
                    dnList.Add(match.Groups["DN"].Value);
                }
            }

            TotalListStationSets = dnList.Count();
            ListStationComplete = true;

            return dnList.ToList();
        }

        /// <summary>
        /// Returns _LastSet when the chunk's station command names the same extension, or when the
        /// chunk has no station command. Extensions are compared with dashes removed and case
        /// ignored, so Extension 123-4567 matches "display station 1234567". A different extension
        /// queues _LastSet, clears it and returns a new record.
        /// </summary>
        private AvayaSwitchRecord LoadNewOrExisting_AddLastToQueue(string fullRawSwitchSet)
        {
            if (_LastSet != null)
            {
                var extensionreg = new Regex(@"(status|display|disp|stat)\s(station|stat)\s(?<EXTENSION>\d{3,})\e?");
                var match = extensionreg.Match(fullRawSwitchSet);

                if (match.Success)
                {
                    Group groupName = match.Groups["EXTENSION"];

                    if (groupName.Success && groupName.Value.Trim().ToUpper() == _LastSet.Extension.ToUpper().Replace("-", string.Empty))
                    {
                        return _LastSet;
                    }
                    else
                    {
                        //finished the set
                        AddRecordToQueue(_LastSet);
                        _LastSet = null;
                        return new AvayaSwitchRecord();
                    }
                }
                return _LastSet;
            }
            return new AvayaSwitchRecord();
        }

        /// <summary>
        /// In file mode no switch connections are loaded.
        /// </summary>
        public override void LoadSwitchConnections()
        {
            //this is leveraged off the base class
            if (!_SyncingFromFile)
            {
                base.LoadSwitchConnections();
            }
        }

        /// <summary>
        /// Reads the page banner, then the page body up to the next [0m, and loads its fields.
        /// Button sections are read only from page 3 on. Example: "Page 2 of 4" sends NEXTPAGE and
        /// recurses; "Page 4 of 4" sends CANCEL and returns, so recursion depth equals the page
        /// count.
        /// </summary>
        private void LoadStationPages(string dn, AvayaSwitchRecord aSet, SshAvaya connx)
        {
            var pageData = GetPageData(connx, dn);
            int currPage = pageData.Item1;
            int maxPage = pageData.Item2;

            var pageData2 = connx.WaitForData("[0m", WaitTimeRegular);
            
            var generalRegex = new Regex(@"\[(\d+);\d+H(?<FIELD>[\d,\s,\w,/,-,\.,\s-\s]+)(:|\?)\s?\e\[(\1);\d+H(?<VALUE>.+?)\e");
            var fieldValueMatches = generalRegex.Matches(pageData2);

            try
            {
                LoadFields(aSet, fieldValueMatches, pageData2);
                if (currPage >= 3)
                {
                    CheckForAndLoadButtons(aSet, pageData2);
                }
            }
            catch(Exception e)
            {
                throw e;
            }

            if (currPage == maxPage)
            {
                connx.SendCommand(KeyCommands.CANCEL);
            }
            else
            {
                connx.SendCommand(KeyCommands.NEXTPAGE);
                LoadStationPages(dn, aSet, connx);
            }
        }

        /// <summary>
        /// Each heading found passes the text after its first occurrence, up to the page end, to
        /// LoadButtons with the heading as group name; any later sections are part of that text.
        /// The leading H keeps the HBUTTON ASSIGNMENTS search from matching the FEATURE, SOFTKEY,
        /// DISPLAY or EXPANSION MODULE headings, which have a space before BUTTON.
        /// </summary>
        private void CheckForAndLoadButtons(AvayaSwitchRecord aSet, string p)
        {
            LoadVoiceMail(aSet, p);

            string[] buttonTypes = p.Split(new[] { "HBUTTON ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes[1], "HBUTTON ASSIGNMENTS");
            }

            string[] buttonTypes2 = p.Split(new[] { "HFEATURE BUTTON ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes2.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes2[1], "HFEATURE BUTTON ASSIGNMENTS");
            }

            string[] buttonTypes3 = p.Split(new[] { "HSOFTKEY BUTTON ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes3.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes3[1], "HSOFTKEY BUTTON ASSIGNMENTS");
            }

            string[] buttonTypes4 = p.Split(new[] { "HDISPLAY BUTTON ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes4.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes4[1], "HDISPLAY BUTTON ASSIGNMENTS");
            }

            string[] buttonTypes5 = p.Split(new[] { "HEXPANSION MODULE BUTTON ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes5.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes5[1], "HEXPANSION MODULE BUTTON ASSIGNMENTS");
            }

            string[] buttonTypes6 = p.Split(new[] { "HBUTTON MODULE #1 ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes6.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes6[1], "HBUTTON MODULE #1 ASSIGNMENTS");
            }

            string[] buttonTypes7 = p.Split(new[] { "HBUTTON MODULE #2 ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes7.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes7[1], "HBUTTON MODULE #2 ASSIGNMENTS");
            }

            string[] buttonTypes8 = p.Split(new[] { "HBUTTON MODULE #3 ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes8.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes8[1], "HBUTTON MODULE #3 ASSIGNMENTS");
            }

            string[] buttonTypes9 = p.Split(new[] { "HBUTTON MODULE #4 ASSIGNMENTS" }, StringSplitOptions.None);

            if (buttonTypes9.Count() > 1)
            {
                aSet.LoadButtons(buttonTypes9[1], "HBUTTON MODULE #4 ASSIGNMENTS");
            }
        }

        /// <summary>
        /// Takes the first cell reading voice-mail that is followed by a cell of three or more
        /// digits. With no match, Voicemail keeps any earlier value.
        /// </summary>
        private void LoadVoiceMail(AvayaSwitchRecord aSet, string p)
        {
            var vmRegex = new Regex(@"\e\[\d+;\d+H\s?voice-mail\e\[\d+;\d+H\s?(?<vmNumber>\d{3,})");
            Match match = vmRegex.Match(p);
            if (match.Success)
            {
                aSet.Voicemail = match.Groups["vmNumber"].Value;
            }
        }

        /// <summary>
        /// The value is trimmed before LoadField, while the label is passed exactly as captured. A
        /// match missing either group is skipped entirely.
        /// </summary>
        private void LoadFields(AvayaSwitchRecord aSet, MatchCollection fieldValueMatches, string page)
        {
            foreach (Match gm in fieldValueMatches)
            {
                Group fieldGroup = gm.Groups["FIELD"];
                Group valGroup = gm.Groups["VALUE"];
                if (!fieldGroup.Success || !valGroup.Success)
                {
                    continue;
                }

                //this allows us to exclude ButtonNumbers here, since we deal with them independendly
                if (!int.TryParse(fieldGroup.Value, out int numVal))
                {                 
                    //it is a field name
                    aSet.LoadField(fieldGroup.Value, valGroup.Value.Trim(), page);
                }
                fieldValList.Add($"{fieldGroup.Value} --> {valGroup.Value}");
            }
        }

        /// <summary>
        /// Blocks until the banner appears, then parses what WaitForPattern returned with the
        /// string overload.
        /// </summary>
        private (int CurrentPage, int PageMax) GetPageData(SshAvaya connx, string dn)
        {
            var pageCountData = connx.WaitForPattern(@"\e\[0;7mPage\s+(?<CurrentPage>\d+)\s?of\s+(?<MaxPage>\d+)\e\[0m", WaitTimeRegular, true);

            return GetPageData(pageCountData, dn);
        }

        /// <summary>
        /// Example: ESC[0;7mPage 2 of 4ESC[0m gives (2, 4). If a number is missing, live mode
        /// throws with the captured text, while file mode returns 0 in its place.
        /// </summary>
        private (int CurrentPage, int PageMax) GetPageData(string pageCountData, string dn)
        {
            var regEx = new Regex(@"\e\[0;7mPage\s+(?<CurrentPage>\d+)\s?of\s+(?<MaxPage>\d+)\e\[0m");

            if (!int.TryParse(regEx.Match(pageCountData).Groups["CurrentPage"].Value, out int currPage))
            {
                if (!_SyncingFromFile)
                {
                    throw new Exception("Couldn't find current page for: " + dn + "\n-pageData- " + pageCountData);
                }
            }

            if (!int.TryParse(regEx.Match(pageCountData).Groups["MaxPage"].Value, out int maxPage))
            {
                if (!_SyncingFromFile)
                {
                    throw new Exception("Couldn't find page max for: " + dn + "\n-pageData- " + pageCountData);
                }
            }

            return (currPage, maxPage);
        }



        /// <summary>
        /// Numbers come back as a set, so a station listed on two pages is read once.
        /// </summary>
        private HashSet<string> GetDnListFromListStation(SshAvaya connx)
        {
            LogEvent("Sending List Station command", true);
            
            connx.SendCommand("list station", true, true);
            HashSet<string> dnList = new HashSet<string>();
            
            return IterateThroughListStation(dnList, connx, 1);
        }

        /// <summary>
        /// Follows the same paging pattern as the port listing. A NEXT PAGE prompt means parse,
        /// send NEXTPAGE and recurse. The completion message means parse the last page, send CANCEL
        /// and set TotalListStationSets. If neither appears, it throws with the page number.
        /// </summary>
        private HashSet<string> IterateThroughListStation(HashSet<string> dnList, SshAvaya connx, int pageNum)
        {
            string page = connx.WaitForData("press NEXT PAGE to continue", WaitTimeRegular);
            
            if (page != null)
            {
                ParseListStationPage(dnList, page);

                connx.SendCommand(KeyCommands.NEXTPAGE);
                
                return IterateThroughListStation(dnList, connx, ++pageNum);
            }

            page = connx.WaitForData("Command successfully completed", WaitTimeRegular);
            if (page != null)
            {
                ParseListStationPage(dnList, page);

                connx.SendCommand(KeyCommands.CANCEL);

                TotalListStationSets = dnList.Count();
                LogEvent(string.Format("Finished ListStation ({0} pages, {1} distinct numbers)", pageNum, TotalListStationSets), true);
                return dnList;
            }

            throw new Exception(string.Format("Error finding ListStation data for page {0}", pageNum));
        }

        /// <summary>
        /// The number is the cell at column 1 of each row. Dashes are stripped, so 123-4567 is
        /// stored as 1234567, the form sent to display station.
        /// </summary>
        private void ParseListStationPage(HashSet<string> dnList, string p)
        {
            var rgx = new Regex(@"\e?\[\d{1,};1H(?<DN>[\d-]+)");
            MatchCollection index = rgx.Matches(p);
            foreach (Match match in index)
            {
                Group dn = match.Groups["DN"];
                string dnVal = dn.Value;

                dnList.Add(dnVal.Replace("-", string.Empty));
            }
        }
    }
}
