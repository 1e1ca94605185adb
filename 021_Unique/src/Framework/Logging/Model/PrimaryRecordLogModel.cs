using System;

namespace Unique.Framework.Logging.Model
{
    /// <summary>
    /// The record a user activity entry is about: its GUID, its name or number (Value), and the
    /// table and field that value comes from, whose field customization GUID is looked up once
    /// and kept.
    /// </summary>
    public class PrimaryRecordLogModel
    {
        public Guid RecordGUID { get; set; }
        public string Value { get; set; }
        public string LookupTableName { get; set; }
        public string LookupFieldName { get; set; }
        public Guid FieldCustomizationGUID { get; set; }
    }
}
