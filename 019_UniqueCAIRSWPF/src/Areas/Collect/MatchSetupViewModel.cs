using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Threading;
using Unique.Bindable;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// The match editor's test bench: steps through the loaded raw lines (DataBuffer), matches the
    /// record that starts at the current line against the source's patterns, and keeps what each
    /// step gave: rows in the patterns' MatchDataTable, unmatched lines and lines that failed.
    /// </summary>
    public class MatchSetupViewModel : SimpleBasePropertyManager
    {
        private readonly Dictionary<DataRow, int> m_history = new Dictionary<DataRow, int>();
        private DispatcherTimer m_autoFeed;

        private MatchSourceViewModel m_matchSource;
        public MatchSourceViewModel MatchSource
        {
            get { return m_matchSource; }
            set
            {
                var old = m_matchSource;
                if (SetPropertyField(ref m_matchSource, value))
                {
                    if (old != null)
                        old.DataFieldChanged -= MatchSource_DataFieldChanged;
                    if (value != null)
                    {
                        value.DataFieldChanged += MatchSource_DataFieldChanged;
                        // A saved match source as loaded is what later edits are compared with.
                        if (!value.IsNew)
                            value.AcceptChanges();
                    }
                    UpdateActiveData();
                }
            }
        }

        /// <summary>
        /// Raised when a field of the match source record changes; PropertyName is the field's column
        /// name (e.g. Match_Source_Name).
        /// </summary>
        public event System.ComponentModel.PropertyChangedEventHandler MatchSourceDataFieldChanged;

        private void MatchSource_DataFieldChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            MatchSourceDataFieldChanged?.Invoke(this, e);
        }

        private CollectSourceViewModel m_collectSource;
        /// <summary>
        /// The collection source the raw data in DataBuffer was loaded from; null before a load.
        /// </summary>
        public CollectSourceViewModel CollectSource
        {
            get { return m_collectSource; }
            private set { SetPropertyField(ref m_collectSource, value); }
        }

        /// <summary>
        /// Takes the raw data a MatchSource.LIST.LoadRawData load gave: the raw records
        /// (CollectRawRecord rows) in the first table of "DataSet" and their collection source (a
        /// CollectSource DTO) under "CollectSource". They become the buffer, and matching starts again
        /// at its first line. A failed load changes nothing.
        /// </summary>
        public void LoadDataComplete(object sender, Unique.Utilities.ModelState e)
        {
            if (e == null || e.Exception != null)
                return;
            var lines = new List<MatchDataItemViewModel>();
            if (e.HashTable["DataSet"] is DataSet ds && ds.Tables.Count > 0)
            {
                foreach (var record in Unique.CoreBase.DTO.Transfer.From.DataTable<Unique.DTO.Table.CollectRawRecord.DTOBasic>(ds.Tables[0]))
                    lines.Add(new MatchDataItemViewModel { Data = record });
            }
            var source = e.HashTable["CollectSource"] as Unique.DTO.Table.CollectSource.DTOBasic;
            var collectSource = source == null ? null : new CollectSourceViewModel(new CollectViewModel(source));
            collectSource?.RawData.DataList.AddRange(lines);
            CollectSource = collectSource;
            DataBuffer.DataList = lines;
            Refresh();
        }

        public MatchDataSetViewModel DataBuffer { get; } = new MatchDataSetViewModel();
        public MatchDataSetViewModel UnmatchedData { get; } = new MatchDataSetViewModel();
        public MatchDataSetViewModel ErrorMatchData { get; } = new MatchDataSetViewModel();

        private MatchDataSetViewModel m_activeData = new MatchDataSetViewModel();
        /// <summary>
        /// The raw lines of the record that starts at the current line (as many as the longest pattern takes).
        /// </summary>
        public MatchDataSetViewModel ActiveData
        {
            get { return m_activeData; }
            private set { SetPropertyField(ref m_activeData, value); }
        }

        private int m_lineNumber = 1;
        /// <summary>
        /// 1-based number of the current line in DataBuffer, kept within the buffer.
        /// </summary>
        public int LineNumber
        {
            get { return m_lineNumber; }
            set
            {
                int count = DataBuffer.DataList.Count;
                int line = Math.Max(1, count == 0 ? 1 : Math.Min(value, count));
                SetPropertyField(ref m_lineNumber, line);
                UpdateActiveData();
            }
        }

        private void UpdateActiveData()
        {
            int count = DataBuffer.DataList.Count;
            int take = Math.Max(1, MatchSource?.PatternList.Where(p => !p.IsDeleted).Select(p => p.RecordLineCount).DefaultIfEmpty(1).Max() ?? 1);
            var lines = LineNumber <= count ? DataBuffer.DataList.Skip(LineNumber - 1).Take(take).ToList() : new List<MatchDataItemViewModel>();
            ActiveData = new MatchDataSetViewModel { DataList = lines, SelectedItem = lines.Contains(ActiveData?.SelectedItem) ? ActiveData.SelectedItem : null };
        }

        public void MoveFirst()
        {
            LineNumber = 1;
        }

        public void MovePrevious()
        {
            LineNumber = LineNumber - 1;
        }

        public void MoveLast()
        {
            LineNumber = DataBuffer.DataList.Count;
        }

        /// <summary>
        /// Matches the record at the current line and moves past it: a match moves past the lines the
        /// pattern took, an unmatched or failed line is listed and the next line follows. Returns false
        /// at the end of the buffer (or when the last lines are too few for any pattern).
        /// </summary>
        public bool MoveNext()
        {
            if (MatchSource == null)
                throw new ApplicationException("No match source is loaded.");
            var lines = DataBuffer.DataList.Skip(LineNumber - 1).ToList();
            if (lines.Count == 0)
                return false;
            var process = MatchProcessViewModel.TryMatch(MatchSource, lines);
            switch (process.MatchResult)
            {
                case MatchResult.Match:
                    m_history[process.Row] = LineNumber;
                    break;
                case MatchResult.NeedMoreData:
                    return false;
                case MatchResult.Error:
                    ErrorMatchData.DataList = ErrorMatchData.DataList.Concat(process.Data.DataList).ToList();
                    break;
                default:
                    UnmatchedData.DataList = UnmatchedData.DataList.Concat(process.Data.DataList).ToList();
                    break;
            }
            int next = LineNumber + process.Data.DataList.Count;
            if (next > DataBuffer.DataList.Count)
            {
                // Past the last line: the buffer is done.
                LineNumber = DataBuffer.DataList.Count;
                ActiveData = new MatchDataSetViewModel();
                return false;
            }
            LineNumber = next;
            return true;
        }

        /// <summary>
        /// Feeds the buffer to the patterns line by line until its end or StopAutoFeed.
        /// </summary>
        public void StartAutoFeed()
        {
            if (m_autoFeed == null)
            {
                m_autoFeed = new DispatcherTimer { Interval = TimeSpan.FromMilliseconds(100) };
                m_autoFeed.Tick += (s, e) =>
                {
                    try
                    {
                        if (!MoveNext())
                            StopAutoFeed();
                    }
                    catch
                    {
                        StopAutoFeed();
                        throw;
                    }
                };
            }
            m_autoFeed.Start();
        }

        public void StopAutoFeed()
        {
            m_autoFeed?.Stop();
        }

        /// <summary>
        /// Drops every result (parsed rows, unmatched and failed lines) and starts again at the first line.
        /// </summary>
        public void Refresh()
        {
            StopAutoFeed();
            if (MatchSource != null)
            {
                foreach (var pattern in MatchSource.PatternList)
                    pattern.MatchDataTable = null;
            }
            m_history.Clear();
            UnmatchedData.DataList = new List<MatchDataItemViewModel>();
            ErrorMatchData.DataList = new List<MatchDataItemViewModel>();
            LineNumber = 1;
        }

        /// <summary>
        /// Keeps the text the user selected in a raw line, for the copy menu and the transfer buttons.
        /// </summary>
        public void TextSelectionChanged(MatchDataItemViewModel item, string selectedText, int selectionStart, int selectionLength)
        {
            if (item == null)
                return;
            item.SelectedText = selectedText;
            item.SelectionStart = selectionStart;
            item.SelectionLength = selectionLength;
            ActiveData.SelectedItem = item;
            if (MatchSource != null)
                MatchSource.RawSelection = item;
        }

        /// <summary>
        /// Goes back to the raw line a parsed row came from.
        /// </summary>
        public void MoveToHistory(DataRow row)
        {
            if (row != null && m_history.TryGetValue(row, out int line))
                LineNumber = line;
        }
    }
}
