namespace Unique.Framework.Generic.Association
{
    /// <summary>
    /// What Loader.DoLoad reads: the association table whose rows belong to one record (the
    /// record's GUID column and the column holding the associated item's GUID), and the table the
    /// associated items come from (its GUID and name columns), which fills the dropdown of the
    /// associated-item column when ShouldLoadDropDown is set.
    /// </summary>
    public class AssociationParams
    {
        public bool ShouldLoadDropDown { get; set; } = true;

        public string AssociationTableName { get; private set; }
        public string RecordGuidFieldName { get; private set; }
        public string AssociatedGuidFieldName { get; private set; }

        public string DropTableName { get; private set; }
        public string DropGuidFieldName { get; private set; }
        public string DropNameFieldName { get; private set; }

        public void SetAssociationSchema(string tableName, string recordGuidFieldName, string associatedGuidFieldName)
        {
            AssociationTableName = tableName;
            RecordGuidFieldName = recordGuidFieldName;
            AssociatedGuidFieldName = associatedGuidFieldName;
        }

        public void SetDropSchema(string tableName, string guidFieldName, string nameFieldName)
        {
            DropTableName = tableName;
            DropGuidFieldName = guidFieldName;
            DropNameFieldName = nameFieldName;
        }
    }
}
