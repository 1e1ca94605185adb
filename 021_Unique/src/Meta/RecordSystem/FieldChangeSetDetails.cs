using System;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// One changed value of a change set (FieldChangeSet), with the columns its query selects;
    /// Record is the record's primary display value.
    /// </summary>
    public class FieldChangeSetDetails
    {
        public string Record { get; set; }
        public Guid GUID { get; set; }
        public DateTime ActivityDateTime { get; set; }
        public int Date { get; set; }
        public string Old_Value { get; set; }
        public string New_Value { get; set; }
        public string Field { get; set; }
    }
}
