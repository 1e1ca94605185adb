/*
 * Maps one row of the VendorMediaImportProjectFile table, keyed by GUID, to an object. Each
 * property carries two Column attributes, one for the project's reflection helpers and one for
 * NPoco, and both must name the same column. Property names drop the underscores of their columns,
 * so LocalFilePath maps to Local_File_Path.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorMediaImportProjectFile
{
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("VendorMediaImportProjectFile")]
    [TableName("VendorMediaImportProjectFile")]
    [PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGroupGUID")]
        [Column("VendorMediaImportProjectGroupGUID")]
        public Guid VendorMediaImportProjectGroupGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Local_File_Path")]
        [Column("Local_File_Path")]
        public String LocalFilePath { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
        [Column("File_Name")]
        public String FileName { get; set; }

        /// <summary>
        /// Import date, status, the counts and the cost are nullable, so an unset value stays null
        /// rather than reading as zero or DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Import_Date")]
        [Column("Import_Date")]
        public DateTime? ImportDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Column("Status")]
        public byte? Status { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Record_Upload_Count")]
        [Column("Record_Upload_Count")]
        public int? RecordUploadCount { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Record_Import_Count")]
        [Column("Record_Import_Count")]
        public int? RecordImportCount { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Import_Fail_Count")]
        [Column("Import_Fail_Count")]
        public int? ImportFailCount { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
        [Column("Total_Cost")]
        public decimal? TotalCost { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, and every field is a value type or an immutable
        /// string, so the copy can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
}
