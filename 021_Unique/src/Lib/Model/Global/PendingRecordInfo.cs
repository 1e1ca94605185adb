namespace Unique.Lib.Model.Global
{
    /// <summary>
    /// Names one pending cell: the record (its reference guid as text), the table it belongs to
    /// and the field. PendingRecordQueries matches pending edits and pending new rows by it.
    /// </summary>
    public class PendingRecordInfo
    {
        public string RecordGuid { get; set; }
        public string SchemaKey { get; set; }
        public string FieldName { get; set; }
    }
}
