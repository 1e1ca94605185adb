using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Unique.Framework.BulkChange.Model
{
    /// <summary>
    /// What a bulk change did: one RecordStatus per source row, in order. ToString gives the counts and
    /// each row that did not pass with its messages (the process window shows it).
    /// </summary>
    [Serializable]
    public class BulkChangeReport
    {
        public BulkChangeReport()
        {
            Records = new List<RecordStatus>();
        }

        public List<RecordStatus> Records { get; private set; }

        public override string ToString()
        {
            var text = new StringBuilder();
            text.AppendFormat("{0} row(s): {1} passed, {2} partly passed, {3} failed.", Records.Count,
                Records.Count(r => r.Status == RecordStatus.StatusType.PASS), Records.Count(r => r.Status == RecordStatus.StatusType.PARTIAL),
                Records.Count(r => r.Status == RecordStatus.StatusType.FAIL));
            foreach (RecordStatus record in Records.Where(r => r.Status != RecordStatus.StatusType.PASS))
            {
                text.AppendLine().AppendFormat("Row {0} ({1}):", record.RowIndex + 1, record.Status);
                foreach (StatusMessage message in record.Messages)
                {
                    text.AppendLine().Append("  ").Append(message.Message);
                    if (!string.IsNullOrEmpty(message.DetailedMessage)) text.AppendLine().Append("    ").Append(message.DetailedMessage);
                    if (!string.IsNullOrEmpty(message.Resolution)) text.AppendLine().Append("    ").Append(message.Resolution);
                }
            }
            return text.ToString();
        }
    }

    /// <summary>The outcome of one source row (RowIndex from 0) and what was said about it.</summary>
    [Serializable]
    public class RecordStatus
    {
        public enum StatusType
        {
            PASS,
            PARTIAL,
            FAIL
        }

        public RecordStatus()
        {
            Messages = new List<StatusMessage>();
        }

        public int RowIndex { get; set; }
        public StatusType Status { get; set; }
        public List<StatusMessage> Messages { get; private set; }
    }

    [Serializable]
    public class StatusMessage
    {
        public string Message { get; set; }
        public string DetailedMessage { get; set; }
        public string Resolution { get; set; }
        /// <summary>The records a lookup or find matched, when it matched other than one.</summary>
        public List<Dictionary<string, object>> Records { get; set; }
    }
}
