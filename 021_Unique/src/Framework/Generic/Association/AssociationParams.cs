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

        /// <summary>
        /// When set, the drop table's name column is used as given (e.g. an SQL expression) and is
        /// not qualified with the drop table's name in the dropdown query.
        /// </summary>
        public bool ExcludeTableNameInDropdown { get; set; }

        /// <summary>Display options of the associated-item column's dropdown.</summary>
        public DropDownOptions DropDown { get; } = new DropDownOptions();

        /// <summary>Display options of the associated-item column's dropdown.</summary>
        public class DropDownOptions
        {
            /// <summary>When set, the caption the associated-item column shows instead of its name.</summary>
            public string OverrideCaption { get; set; }
        }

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
