// The mapping attributes that the models name from Unique.Lib.NPoco. Those that the NPoco package
// has are its own types handed on under this namespace, so NPoco reads them as usual; ForeignKey
// and DisplayModel, which NPoco lacks, are written here.
extern alias NPocoPackage;
using System;

namespace Unique.Lib.NPoco
{
    public class ColumnAttribute : NPocoPackage::NPoco.ColumnAttribute
    {
        public ColumnAttribute() { }
        public ColumnAttribute(string name) : base(name) { }
    }

    public class ExplicitColumnsAttribute : NPocoPackage::NPoco.ExplicitColumnsAttribute { }

    public class IgnoreAttribute : NPocoPackage::NPoco.IgnoreAttribute { }

    public class ResultColumnAttribute : NPocoPackage::NPoco.ResultColumnAttribute
    {
        public ResultColumnAttribute() { }
        public ResultColumnAttribute(string name) : base(name) { }
    }

    public class PrimaryKeyAttribute : NPocoPackage::NPoco.PrimaryKeyAttribute
    {
        public PrimaryKeyAttribute(string primaryKey) : base(primaryKey) { }
    }

    public class TableNameAttribute : NPocoPackage::NPoco.TableNameAttribute
    {
        public TableNameAttribute(string tableName) : base(tableName) { }
    }

    public enum VersionColumnType
    {
        Number = NPocoPackage::NPoco.VersionColumnType.Number,
        RowVersion = NPocoPackage::NPoco.VersionColumnType.RowVersion
    }

    public class VersionColumnAttribute : NPocoPackage::NPoco.VersionColumnAttribute
    {
        public VersionColumnAttribute() { }
        public VersionColumnAttribute(NPocoPackage::NPoco.VersionColumnType versionColumnType) : base(versionColumnType) { }
        public VersionColumnAttribute(string name, NPocoPackage::NPoco.VersionColumnType versionColumnType) : base(name, versionColumnType) { }
        public VersionColumnAttribute(string name, VersionColumnType versionColumnType) : base(name, (NPocoPackage::NPoco.VersionColumnType)versionColumnType) { }
    }

    /// <summary>A child record list: rows of TargetTable whose TargetColumn holds this row's SourceColumn.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = true)]
    public class ForeignKeyAttribute : Attribute
    {
        public string SourceColumn { get; set; }
        public string TargetTable { get; set; }
        public string TargetColumn { get; set; }
    }

    /// <summary>Marks a model class as one made for display.</summary>
    [AttributeUsage(AttributeTargets.Class, Inherited = false)]
    public class DisplayModelAttribute : Attribute { }
}
