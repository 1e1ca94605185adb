using System;
using System.Collections.Generic;
using System.Data;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile
{
    /// <summary>
    /// The names of the data tables a config file section or entry reads. Config file entries name
    /// their data as table_name.field_name, so only the tables named here are filled.
    /// </summary>
    public class TableCollection : HashSet<string>
    {
        public TableCollection() : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        /// <summary>
        /// True when the table's rows are asked for.
        /// </summary>
        public bool ShouldLoad(DataTable table)
        {
            return table != null && Contains(table.TableName);
        }
    }

    /// <summary>
    /// A section of the config file: its name and the tables its entries read.
    /// </summary>
    public class ConfigSection
    {
        public string Name { get; set; }

        public TableCollection Tables { get; } = new TableCollection();

        /// <summary>The data sources (table_name.field_name) its entries read.</summary>
        public TableCollection Fields { get; } = new TableCollection();
    }

    /// <summary>
    /// One row a section repeats over, with the data source that holds it, so the entries of the
    /// section can read the row's attributes (IFileDataSource.GetAttributeData).
    /// </summary>
    public class SourceDataItem
    {
        public SourceDataItem(IChildDataSource source, DataRow row)
        {
            Source = source;
            Row = row;
        }

        public IChildDataSource Source { get; }

        public DataRow Row { get; }

        public string TableName
        {
            get { return Row.Table.TableName; }
        }
    }

    /// <summary>
    /// The rows of a section, in the order the data sources give them.
    /// </summary>
    public class SectionData : List<SourceDataItem>
    {
    }

    /// <summary>
    /// Attribute values keyed table_name.field_name (the form of the entries' data sources). The
    /// first source that gives a value keeps it, so a record's own values are not overwritten by
    /// the children filled after it.
    /// </summary>
    public class AttributeData : Dictionary<string, object>
    {
        public AttributeData() : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        public static string KeyOf(string tableName, string fieldName)
        {
            return tableName + "." + fieldName;
        }

        /// <summary>
        /// Adds the value unless the key already has one; DBNull is stored as null.
        /// </summary>
        public void AddIfMissing(string tableName, string fieldName, object value)
        {
            var key = KeyOf(tableName, fieldName);
            if (ContainsKey(key))
                return;
            this[key] = value == DBNull.Value ? null : value;
        }
    }

    /// <summary>
    /// Fills section and attribute data from a data source's table when the table is asked for.
    /// </summary>
    public static class DataSourceHelper
    {
        /// <summary>
        /// Adds every row of the source's table as a section item.
        /// </summary>
        public static void FillSectionData(SectionData sectionData, TableCollection tablesToLoad, IChildDataSource source)
        {
            if (source == null)
                return;
            var table = source.DataTable;
            if (!tablesToLoad.ShouldLoad(table))
                return;
            foreach (DataRow row in table.Rows)
                sectionData.Add(new SourceDataItem(source, row));
        }

        /// <summary>
        /// Lets each source of a list (a device's stations) fill the section with its own rows and
        /// its children's.
        /// </summary>
        public static void FillSectionData(SectionData sectionData, TableCollection tablesToLoad, IEnumerable<IChildDataSource> sources)
        {
            if (sources == null)
                return;
            foreach (var source in sources)
                source?.FillSectionData(sectionData, tablesToLoad);
        }

        /// <summary>
        /// Adds the fields of the first row of the source's table as attributes.
        /// </summary>
        public static void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad, IChildDataSource source)
        {
            if (source == null)
                return;
            var table = source.DataTable;
            if (!tablesToLoad.ShouldLoad(table) || table.Rows.Count == 0)
                return;
            var row = table.Rows[0];
            foreach (DataColumn column in table.Columns)
                attributeData.AddIfMissing(table.TableName, column.ColumnName, row[column]);
        }

        /// <summary>
        /// Lets each source of a list fill the attributes with its own fields and its children's.
        /// </summary>
        public static void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad, IEnumerable<IChildDataSource> sources)
        {
            if (sources == null)
                return;
            foreach (var source in sources)
                source?.FillAttributeData(attributeData, tablesToLoad);
        }
    }
}
