using System;
using System.Collections.Generic;

namespace Unique.Meta.DBTool
{
    /// <summary>One column of a table or view as the database's catalog lists it.</summary>
    public class ExistingTablesColumnsViews
    {
        public string TableName { get; set; }
        public string ColumnName { get; set; }
        public string DataType { get; set; }
        /// <summary>-1 for (max), 0 for types without a length.</summary>
        public int MaxLength { get; set; }
        public bool IsNullable { get; set; }
        public bool IsView { get; set; }
        /// <summary>For a view: its text as the database keeps it (CREATE VIEW ... AS ...).</summary>
        public string ViewDefinition { get; set; }
    }

    public class TableColumn
    {
        public string Name { get; set; }
        public string DataType { get; set; }
        public int MaxLength { get; set; }
        public bool IsNullable { get; set; }
    }

    public class DbTable
    {
        public string TableName { get; set; }
        public List<TableColumn> TableColumns { get; } = new List<TableColumn>();
    }

    public class DbView
    {
        public string ViewName { get; set; }
        public string ViewQuery { get; set; }
        /// <summary>The view's columns as View.Column.</summary>
        public HashSet<string> FullyQualifiedNames { get; } = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
    }

    /// <summary>The tables and views of a database.</summary>
    public class ExistingDbObjects
    {
        public List<DbTable> Tables { get; } = new List<DbTable>();
        public Dictionary<string, DbView> Views { get; } = new Dictionary<string, DbView>(StringComparer.OrdinalIgnoreCase);
    }
}
