namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// What a history lookup asks for: the field of a schema (FieldChangeHistory) or a record
    /// (RecordHistory, and FieldChangeHistory for one record), and the page wanted.
    /// </summary>
    public class FieldHistoryLookupValues
    {
        public string SchemaKey { get; set; }
        public string FieldName { get; set; }
        public string RecordGuid { get; set; }
        public int Page { get; set; }
    }
}
