/*
 * Maps one row of the Vendor_Media_Import_Templates table, keyed by GUID, to an object. The table
 * name differs from the namespace name, so lookups must use the attribute value. Each property
 * names its column twice, once for the reflection helpers and once for NPoco, and the two must be
 * changed together. Property names drop the underscores of their columns, so TemplateName maps to
 * Template_Name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorMediaImportTemplate
{
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("Vendor_Media_Import_Templates")]
    [TableName("Vendor_Media_Import_Templates")]
    [PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// VendorGUID and the other Guid? fields can hold null, while the GUID key is a plain Guid
        /// that is Guid.Empty if never set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [Column("VendorGUID")]
        public Guid? VendorGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Template_Name")]
        [Column("Template_Name")]
        public String TemplateName { get; set; }

        /// <summary>
        /// ImportType and MediaType are plain bytes, so a new object reports 0 for both until they
        /// are assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Import_Type")]
        [Column("Import_Type")]
        public byte ImportType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Media_Type")]
        [Column("Media_Type")]
        public byte MediaType { get; set; }

        /// <summary>
        /// DelimiterGUID and FixedWidthString are separate columns, and nothing in this class ties
        /// one to the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DelimiterGUID")]
        [Column("DelimiterGUID")]
        public Guid? DelimiterGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Fixed_Width_String")]
        [Column("Fixed_Width_String")]
        public String FixedWidthString { get; set; }

        /// <summary>
        /// The bool flags, such as CellPhoneImport, are not nullable and start false on a new
        /// object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cell_Phone_Import")]
        [Column("Cell_Phone_Import")]
        public bool CellPhoneImport { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Convert_Cost_From_System_Currency_To_Foreign_Currency")]
        [Column("Convert_Cost_From_System_Currency_To_Foreign_Currency")]
        public bool ConvertCostFromSystemCurrencyToForeignCurrency { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DefaultCallTypeGUID")]
        [Column("DefaultCallTypeGUID")]
        public Guid? DefaultCallTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Model_File_Name")]
        [Column("Model_File_Name")]
        public String ModelFileName { get; set; }

        /// <summary>
        /// SheetNumber and PreviewRowCount are nullable shorts, so an absent value stays null,
        /// while FileColumnCount below is a plain short that starts at 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Sheet_Number")]
        [Column("Sheet_Number")]
        public short? SheetNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("File_Has_Header")]
        [Column("File_Has_Header")]
        public bool FileHasHeader { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("File_Header_String")]
        [Column("File_Header_String")]
        public String FileHeaderString { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("File_Name_Extension")]
        [Column("File_Name_Extension")]
        public String FileNameExtension { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("File_Column_Count")]
        [Column("File_Column_Count")]
        public short FileColumnCount { get; set; }

        /// <summary>
        /// ExtraColumns is a nullable byte, so it holds null or a value from 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Extra_Columns")]
        [Column("Extra_Columns")]
        public byte? ExtraColumns { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Disabled")]
        [Column("Disabled")]
        public bool Disabled { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Preview_Row_Count")]
        [Column("Preview_Row_Count")]
        public short? PreviewRowCount { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DefaultBillableCostTypeGUID")]
        [Column("DefaultBillableCostTypeGUID")]
        public Guid? DefaultBillableCostTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Create_Item_Type_If_Missing")]
        [Column("Create_Item_Type_If_Missing")]
        public byte? CreateItemTypeIfMissing { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DefaultSiteGUID")]
        [Column("DefaultSiteGUID")]
        public Guid? DefaultSiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DefaultWorkFlowGUID")]
        [Column("DefaultWorkFlowGUID")]
        public Guid? DefaultWorkFlowGUID { get; set; }

        /// <summary>
        /// The lowercase "and" in this property name follows the column name
        /// Close_Auto_Generated_Orders_and_Troubles.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Close_Auto_Generated_Orders_and_Troubles")]
        [Column("Close_Auto_Generated_Orders_and_Troubles")]
        public bool CloseAutoGeneratedOrdersandTroubles { get; set; }

        /// <summary>
        /// MemberwiseClone copies every field shallowly. All fields are value types or immutable
        /// strings, so changing the copy never alters the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
}
