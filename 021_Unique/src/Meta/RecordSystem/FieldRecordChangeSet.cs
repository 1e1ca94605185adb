using System;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// One field change of a record's history (RecordHistory), with the columns its query selects.
    /// </summary>
    public class FieldRecordChangeSet
    {
        public Guid GUID { get; set; }
        public string Caption { get; set; }
        public string Field_Name { get; set; }
        public string Old_Value { get; set; }
        public string New_Value { get; set; }
        public string User_Name { get; set; }
        public string First_Name { get; set; }
        public string Last_Name { get; set; }
        public DateTime Activity_Date { get; set; }
        public long UnixActivityDate { get; set; }
    }
}
