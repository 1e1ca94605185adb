/*
 * Maps one SystemUserMonitor row, keyed by GUID, holding a window GUID, record type, lookup key,
 * field name and last activity time, plus a row-version stamp. The NPoco and reflection attributes
 * describe the columns to each layer, and SchemaName returns their names, including VersionStamp.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemUserMonitor
{
    [Serializable]
    [TableOrView("SystemUserMonitor")]
    [TableName("SystemUserMonitor"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WindowGUID")]
        [Unique.Lib.NPoco.Column("WindowGUID")] public Guid WindowGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("RecordType")]
        [Unique.Lib.NPoco.Column("RecordType")] public string RecordType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("LookupKey")]
        [Unique.Lib.NPoco.Column("LookupKey")] public string LookupKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("FieldName")]
        [Unique.Lib.NPoco.Column("FieldName")] public string FieldName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("LastActivityTime")]
        [Unique.Lib.NPoco.Column("LastActivityTime")] public DateTime LastActivityTime { get; set; }

        /// <summary>
        /// VersionStamp has no NPoco Column attribute. The VersionColumn attribute names its column
        /// and marks it as a RowVersion column, and NotUpdateable flags it as not to be updated.
        /// </summary>
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        public long VersionStamp { get; set; }

        /// <summary>
        /// Shallow copy. Because MemberwiseClone copies every field, VersionStamp is copied along
        /// with the data columns.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
