using System;

namespace Unique.Framework.Billing.Dynamic.Model
{
    /// <summary>
    /// One entry of a dynamic billing report's data source drop-downs: a special value (a name,
    /// optionally with the value it stands for), a whole table (a section source) or one field of
    /// a table (an element or file source). GetDropdownValueText is what the report stores and
    /// what the source indexes are keyed by.
    /// </summary>
    [Serializable]
    public class DataSourceItem
    {
        /// <summary>
        /// Separates the friendly table name from the field in the stored and shown texts, as in
        /// "Billing Period: Period_Name".
        /// </summary>
        public const string NameSeparator = ": ";

        public DataSourceItem(string name)
        {
            Name = name;
        }

        /// <summary>The friendly name of the item, or of the table its field belongs to.</summary>
        public string Name { get; private set; }

        /// <summary>The value a special item stands for (the current date, a tab, ...).</summary>
        public object DefaultValue { get; private set; }

        public bool HasDefaultValue { get; private set; }

        /// <summary>The table or view the item reads, empty for a special item.</summary>
        public string TableName { get; private set; }

        /// <summary>The field the item reads, empty for a whole table or a special item.</summary>
        public string FieldName { get; private set; }

        /// <summary>The caption of the field (its field customization), shown instead of the field name.</summary>
        public string CustomFieldName { get; set; }

        public static DataSourceItem NewWithDefaultValue(string name, object defaultValue)
        {
            return new DataSourceItem(name) { DefaultValue = defaultValue, HasDefaultValue = true };
        }

        public static DataSourceItem NewFromTable(string friendlyName, string tableName, string fieldName)
        {
            return new DataSourceItem(friendlyName) { TableName = tableName, FieldName = fieldName };
        }

        /// <summary>
        /// Whether a stored section source is the table item of the friendly name; surrounding
        /// spaces and case do not count.
        /// </summary>
        public static bool SourceMatches(string sectionDataSource, string friendlyName)
        {
            return string.Equals((sectionDataSource ?? string.Empty).Trim(), (friendlyName ?? string.Empty).Trim(), StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>The stored value: the name, followed by the field name for a field item.</summary>
        public string GetDropdownValueText()
        {
            if (string.IsNullOrEmpty(FieldName)) return Name;
            return Name + NameSeparator + FieldName;
        }

        /// <summary>The text users see: the name, followed by the field's caption for a field item.</summary>
        public string GetDropdownDisplayText()
        {
            if (string.IsNullOrEmpty(FieldName)) return Name;
            return Name + NameSeparator + (string.IsNullOrEmpty(CustomFieldName) ? FieldName : CustomFieldName);
        }
    }
}
