/*
 * Describes one row of BulkImportProjectStandardDirectoryDefault as nine properties, each tied to
 * a column through both the Utilities reflection attributes and the NPoco aliases, with GUID as
 * the key for both. The column texts must stay equal to the strings in SchemaName, and
 * Compare.IsMatch checks every property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPocoColumn= Unique.Lib.NPoco.ColumnAttribute;
using NPocoTableName= Unique.Lib.NPoco.TableNameAttribute;
using NPocoPrimaryKey= Unique.Lib.NPoco.PrimaryKeyAttribute;

namespace Unique.DTO.Table.BulkImportProjectStandardDirectoryDefault
{
    [Serializable]
	[TableOrView("BulkImportProjectStandardDirectoryDefault")]
    [NPocoTableName("BulkImportProjectStandardDirectoryDefault")]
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

        [Column("OrganizationGUID")]
        [NPocoColumn("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// The property name only drops the underscores: StandardDirectoryMiscellaneous1 maps to
        /// Standard_Directory_Miscellaneous_1. Only the attribute text is used to find the column.
        /// </summary>
        [Column("Standard_Directory_Miscellaneous_1")]
        [NPocoColumn("Standard_Directory_Miscellaneous_1")]
        public string StandardDirectoryMiscellaneous1 { get; set; }

        [Column("Standard_Directory_Miscellaneous_2")]
        [NPocoColumn("Standard_Directory_Miscellaneous_2")]
        public string StandardDirectoryMiscellaneous2 { get; set; }

        [Column("Standard_Directory_Miscellaneous_3")]
        [NPocoColumn("Standard_Directory_Miscellaneous_3")]
        public string StandardDirectoryMiscellaneous3 { get; set; }

        [Column("Standard_Directory_Miscellaneous_4")]
        [NPocoColumn("Standard_Directory_Miscellaneous_4")]
        public string StandardDirectoryMiscellaneous4 { get; set; }

        [Column("Standard_Directory_Miscellaneous_5")]
        [NPocoColumn("Standard_Directory_Miscellaneous_5")]
        public string StandardDirectoryMiscellaneous5 { get; set; }

        /// <summary>
        /// Makes a shallow copy. All properties are Guids, nullable Guids or strings, so the clone
        /// shares nothing that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
