/*
 * Defines the in-memory row for the BulkImportProjectHardwareDefault table, with one property per
 * column. Each property is mapped twice, once through the Utilities reflection attributes and once
 * through the NPoco aliases, so both layers resolve the same table, key and column names. The
 * column texts also appear in SchemaDef and SchemaName, and Compare.IsMatch reads every property,
 * so renaming or adding a column means changing all four.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPocoColumn= Unique.Lib.NPoco.ColumnAttribute;
using NPocoTableName= Unique.Lib.NPoco.TableNameAttribute;
using NPocoPrimaryKey= Unique.Lib.NPoco.PrimaryKeyAttribute;

namespace Unique.DTO.Table.BulkImportProjectHardwareDefault
{
    /// <summary>
    /// The class attributes name the table and mark GUID as the key for both mappers. Under NPoco's
    /// explicit-columns mode only properties that carry a column attribute are mapped.
    /// </summary>
    [Serializable]
	[TableOrView("BulkImportProjectHardwareDefault")]
    [NPocoTableName("BulkImportProjectHardwareDefault")]
    [NPocoPrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumnsAttribute]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This property is non-nullable, so a new instance holds Guid.Empty until a key is
        /// assigned, and BulkImportProjectGUID behaves the same way. Every other Guid and DateTime
        /// property is nullable.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPocoColumn("GUID")]
        public Guid GUID { get; set; }

        [Column("BulkImportProjectGUID")]
        [NPocoColumn("BulkImportProjectGUID")]
        public Guid BulkImportProjectGUID { get; set; }

        /// <summary>
        /// The attribute text, not the property name, picks the column, so HardwarePurchaseDate
        /// reads and writes Hardware_Purchase_Date.
        /// </summary>
        [Column("Hardware_Purchase_Date")]
        [NPocoColumn("Hardware_Purchase_Date")]
        public DateTime? HardwarePurchaseDate { get; set; }

        [Column("HardwareTypeGUID")]
        [NPocoColumn("HardwareTypeGUID")]
        public Guid? HardwareTypeGUID { get; set; }

        [Column("VendorGUID")]
        [NPocoColumn("VendorGUID")]
        public Guid? VendorGUID { get; set; }

        [Column("OrganizationGUID")]
        [NPocoColumn("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Column("SiteGUID")]
        [NPocoColumn("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Column("Hardware_Manufacturer")]
        [NPocoColumn("Hardware_Manufacturer")]
        public string HardwareManufacturer { get; set; }

        [Column("Hardware_Model_Number")]
        [NPocoColumn("Hardware_Model_Number")]
        public string HardwareModelNumber { get; set; }

        [Column("Hardware_Model_Description")]
        [NPocoColumn("Hardware_Model_Description")]
        public string HardwareModelDescription { get; set; }

        [Column("Hardware_User_Name")]
        [NPocoColumn("Hardware_User_Name")]
        public string HardwareUserName { get; set; }

        [Column("Hardware_User_Phone")]
        [NPocoColumn("Hardware_User_Phone")]
        public string HardwareUserPhone { get; set; }

        [Column("Hardware_User_Email")]
        [NPocoColumn("Hardware_User_Email")]
        public string HardwareUserEmail { get; set; }

        [Column("Hardware_Memo")]
        [NPocoColumn("Hardware_Memo")]
        public string HardwareMemo { get; set; }

        [Column("Hardware_Date_1")]
        [NPocoColumn("Hardware_Date_1")]
        public DateTime? HardwareDate1 { get; set; }

        [Column("Hardware_Date_2")]
        [NPocoColumn("Hardware_Date_2")]
        public DateTime? HardwareDate2 { get; set; }

        [Column("Hardware_Date_3")]
        [NPocoColumn("Hardware_Date_3")]
        public DateTime? HardwareDate3 { get; set; }

        [Column("Hardware_Misc_1")]
        [NPocoColumn("Hardware_Misc_1")]
        public string HardwareMisc1 { get; set; }

        [Column("Hardware_Misc_2")]
        [NPocoColumn("Hardware_Misc_2")]
        public string HardwareMisc2 { get; set; }

        [Column("Hardware_Misc_3")]
        [NPocoColumn("Hardware_Misc_3")]
        public string HardwareMisc3 { get; set; }

        [Column("Hardware_Misc_4")]
        [NPocoColumn("Hardware_Misc_4")]
        public string HardwareMisc4 { get; set; }

        [Column("Hardware_Misc_5")]
        [NPocoColumn("Hardware_Misc_5")]
        public string HardwareMisc5 { get; set; }

        /// <summary>
        /// Makes a shallow MemberwiseClone. Every property is a Guid, a nullable struct or an
        /// immutable string, so the copy shares nothing that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
