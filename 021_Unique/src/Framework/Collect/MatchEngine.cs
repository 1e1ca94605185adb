using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text;
using Unique.Bindable;
using Unique.DTO.Table.MatchSource;
using CollectRawRecordDTO = Unique.DTO.Table.CollectRawRecord.DTOBasic;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Reads and compares raw text the way a criteria's translation type asks: Text as it is,
    /// ASCII_Decimal_Code as decimal character codes ("65 66" is "AB") and ASCII_Hex_Code as
    /// hexadecimal codes ("4142" or "41 42" is "AB").
    /// </summary>
    public static class MatchText
    {
        public static string Translate(string value, TranslationType type)
        {
            if (string.IsNullOrEmpty(value) || type == TranslationType.Text)
                return value;
            var sb = new StringBuilder();
            if (type == TranslationType.ASCII_Decimal_Code)
            {
                foreach (string code in value.Split(new[] { ' ', ',', ';' }, StringSplitOptions.RemoveEmptyEntries))
                    sb.Append((char)int.Parse(code, CultureInfo.InvariantCulture));
                return sb.ToString();
            }
            string hex = new string(value.Where(c => !char.IsWhiteSpace(c) && c != ',').ToArray());
            if (hex.Length % 2 != 0)
                throw new ApplicationException($"The hex code '{value}' needs two digits per character.");
            for (int i = 0; i < hex.Length; i += 2)
                sb.Append((char)int.Parse(hex.Substring(i, 2), NumberStyles.HexNumber, CultureInfo.InvariantCulture));
            return sb.ToString();
        }

        public static string ToCharCode(string text)
        {
            return text == null ? null : string.Join(" ", text.Select(c => ((int)c).ToString(CultureInfo.InvariantCulture)));
        }

        public static string ToHex(string text)
        {
            return text == null ? null : string.Join(" ", text.Select(c => ((int)c).ToString("X2", CultureInfo.InvariantCulture)));
        }

        /// <summary>
        /// The text at a 1-based position, cut to the line's end; null when the line ends before it.
        /// A null length takes the rest of the line.
        /// </summary>
        public static string Cut(string line, int position, int? length)
        {
            if (line == null || position < 1 || position > line.Length)
                return null;
            int start = position - 1;
            int len = length.HasValue ? Math.Min(length.Value, line.Length - start) : line.Length - start;
            return line.Substring(start, Math.Max(0, len));
        }

        /// <summary>
        /// Sorts by the property whose name is the column header without spaces (e.g. "Pattern Name"
        /// sorts on PatternName); a second sort on the same column reverses the order. Returns false
        /// when the items have no such property.
        /// </summary>
        internal static bool SortByHeader<T>(ObservableCollection<T> list, object header, ref string lastSort)
        {
            string name = header?.ToString().Replace(" ", string.Empty);
            var prop = string.IsNullOrEmpty(name) ? null : typeof(T).GetProperty(name);
            if (prop == null)
                return false;
            bool descending = lastSort == name;
            lastSort = descending ? null : name;
            var sorted = descending ? list.OrderByDescending(i => prop.GetValue(i)).ToList() : list.OrderBy(i => prop.GetValue(i)).ToList();
            list.Clear();
            foreach (var item in sorted)
                list.Add(item);
            return true;
        }
    }

    /// <summary>
    /// One raw record line shown by the match editor, with the text the user selected in it.
    /// </summary>
    public class MatchDataItemViewModel : SimpleBasePropertyManager
    {
        public CollectRawRecordDTO Data { get; set; }

        public string Text => Data?.CollectedData;

        private string m_selectedText;
        public string SelectedText
        {
            get { return m_selectedText; }
            set
            {
                if (SetPropertyField(ref m_selectedText, value))
                {
                    OnPropertyChanged(nameof(SelectedTextCharCode));
                    OnPropertyChanged(nameof(SelectedTextHex));
                }
            }
        }

        /// <summary>
        /// 0-based start of the selection in the line, as a text box gives it.
        /// </summary>
        public int SelectionStart { get; set; }
        public int SelectionLength { get; set; }

        public string SelectedTextCharCode => MatchText.ToCharCode(SelectedText);
        public string SelectedTextHex => MatchText.ToHex(SelectedText);
    }

    /// <summary>
    /// A list of raw lines (the loaded buffer, the active record, the unmatched or the failed lines).
    /// </summary>
    public class MatchDataSetViewModel : SimpleBasePropertyManager
    {
        private List<MatchDataItemViewModel> m_dataList = new List<MatchDataItemViewModel>();
        public List<MatchDataItemViewModel> DataList
        {
            get { return m_dataList; }
            set { SetPropertyField(ref m_dataList, value ?? new List<MatchDataItemViewModel>()); }
        }

        private MatchDataItemViewModel m_selectedItem;
        public MatchDataItemViewModel SelectedItem
        {
            get { return m_selectedItem; }
            set { SetPropertyField(ref m_selectedItem, value); }
        }
    }

    /// <summary>
    /// The outcome of matching raw lines against a source's patterns: the pattern that matched, the
    /// lines it used and the row it filled.
    /// </summary>
    public class MatchProcessViewModel
    {
        public MatchResult MatchResult { get; set; }
        public MatchPatternViewModel Pattern { get; set; }
        public MatchDataSetViewModel Data { get; set; } = new MatchDataSetViewModel();
        public DataRow Row { get; set; }
        public Exception Error { get; set; }

        /// <summary>
        /// Matches the raw records of the data's collect source against its match source, from the
        /// record after the last processed one: lines are gathered until a pattern matches (its row
        /// is saved) or none can (the first line is passed over). Stops at the end of the records.
        /// </summary>
        public static void MatchProcess(SingleSourceProcessData data)
        {
            using (var stream = new MatchStreamSource(data))
            {
                var lines = new List<MatchDataItemViewModel>();
                MatchDataItemViewModel item;
                while ((item = stream.TryPopRow()) != null)
                {
                    data.CancelToken.ThrowIfCancellationRequested();
                    data.HadWork = true;
                    lines.Add(item);
                    while (lines.Count > 0)
                    {
                        var process = TryMatch(data.MatchSource, lines);
                        if (process.MatchResult == MatchResult.NeedMoreData)
                            break;
                        if (process.MatchResult == MatchResult.Match)
                        {
                            stream.ManageDataBuffer(process);
                            data.IncrementMatchCount();
                        }
                        else if (process.MatchResult == MatchResult.Error)
                            stream.AddActiveToMatchError();
                        else
                            stream.AddActiveToUnmatched();
                        lines.RemoveRange(0, process.Data.DataList.Count);
                    }
                }
            }
        }

        /// <summary>
        /// Tries the source's patterns in list order on the lines that start at the first one. The
        /// first pattern that matches takes its lines and adds its row; when none matches, the result
        /// is NeedMoreData if a pattern wants more lines than given, else NoMatch. A failure gives Error.
        /// </summary>
        public static MatchProcessViewModel TryMatch(MatchSourceViewModel source, IList<MatchDataItemViewModel> lines)
        {
            var process = new MatchProcessViewModel { MatchResult = MatchResult.NoMatch };
            try
            {
                var text = lines.Select(l => l.Text).ToList();
                bool needMore = false;
                foreach (var pattern in source.PatternList.Where(p => !p.IsDeleted))
                {
                    var result = pattern.Match(text, out int used);
                    if (result == MatchResult.NeedMoreData)
                        needMore = true;
                    if (result != MatchResult.Match)
                        continue;
                    process.MatchResult = MatchResult.Match;
                    process.Pattern = pattern;
                    process.Data.DataList = lines.Take(used).ToList();
                    process.Row = pattern.AddMatchRow(text.Take(used).ToList());
                    return process;
                }
                if (needMore)
                    process.MatchResult = MatchResult.NeedMoreData;
            }
            catch (Exception ex)
            {
                process.MatchResult = MatchResult.Error;
                process.Error = ex;
            }
            if (process.MatchResult != MatchResult.NeedMoreData && lines.Count > 0)
                process.Data.DataList = new List<MatchDataItemViewModel> { lines[0] };
            return process;
        }
    }
}
