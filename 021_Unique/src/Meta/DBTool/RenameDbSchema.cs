namespace Unique.Meta.DBTool
{
    /// <summary>
    /// A table or column rename done in the database, which the stored metadata must follow: a
    /// table rename when OldColumnName is empty, else a column rename inside OldTableName.
    /// </summary>
    public class RenameDbSchema
    {
        public string OldTableName { get; set; }
        public string NewTableName { get; set; }
        public string OldColumnName { get; set; }
        public string NewColumnName { get; set; }

        public bool IsColumnRename
        {
            get { return !string.IsNullOrEmpty(OldColumnName); }
        }
    }
}
