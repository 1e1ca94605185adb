namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Names the change set whose details FieldChangeSet lists: a bulk edit (SystemBulkEditGUID)
    /// or one detail row (DetailGuid) of a field of a schema, and the page wanted.
    /// </summary>
    public class ChangeSetDetailInfo
    {
        public string SchemaKey { get; set; }
        public string FieldName { get; set; }
        public string RecordGuid { get; set; }
        public string DetailGuid { get; set; }
        public string SystemDataChangeGUID { get; set; }
        public string SystemBulkEditGUID { get; set; }
        public int Page { get; set; }
    }
}
