/*
 * Maps one row of BulkImportProjectLocationDefault to six properties; the Utilities reflection
 * attributes and the NPoco aliases carry identical table, key and column names.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPocoColumn= Unique.Lib.NPoco.ColumnAttribute;
using NPocoTableName= Unique.Lib.NPoco.TableNameAttribute;
using NPocoPrimaryKey= Unique.Lib.NPoco.PrimaryKeyAttribute;

namespace Unique.DTO.Table.BulkImportProjectLocationDefault
{
    [Serializable]
	[TableOrView("BulkImportProjectLocationDefault")]
    [NPocoTableName("BulkImportProjectLocationDefault")]
    [NPocoPrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumnsAttribute]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [NPocoColumn("GUID")]
        public Guid GUID { get; set; }

        [Column("BulkImportProjectGUID")]
        [NPocoColumn("BulkImportProjectGUID")]
        public Guid BulkImportProjectGUID { get; set; }

        [Column("SiteGUID")]
        [NPocoColumn("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Column("BuildingGUID")]
        [NPocoColumn("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        /// <summary>
        /// Floor and Room are plain strings that can be null, and SiteGUID and BuildingGUID are
        /// nullable. The two leading Guids default to Guid.Empty.
        /// </summary>
        [Column("Floor")]
        [NPocoColumn("Floor")]
        public string Floor { get; set; }

        [Column("Room")]
        [NPocoColumn("Room")]
        public string Room { get; set; }

        /// <summary>
        /// MemberwiseClone is enough for an independent copy, since no property holds a mutable
        /// reference.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
