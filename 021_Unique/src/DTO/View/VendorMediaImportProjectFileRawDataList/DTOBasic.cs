/*
 * Maps one row of VendorMediaImportProjectFileRawDataList to a serializable object: the project,
 * group and file keys, the row's own GUID, its number and text, and two nullable import columns.
 * Paired Column attributes let both mapping libraries fill the same properties and must name
 * identical columns.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorMediaImportProjectFileRawDataList
{


    [Serializable]
    [TableOrView("VendorMediaImportProjectFileRawDataList")]
    [TableName("VendorMediaImportProjectFileRawDataList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {


        [Unique.Utilities.DTO.Reflection.Column("ProjectGUID")]
        [Unique.Lib.NPoco.Column("ProjectGUID")]
        public Guid ProjectGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("GroupGUID")]
        [Unique.Lib.NPoco.Column("GroupGUID")]
        public Guid GroupGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("FileGUID")]
        [Unique.Lib.NPoco.Column("FileGUID")]
        public Guid FileGUID { get; set; }


        #region GUIDField Members

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        #endregion


        [Unique.Utilities.DTO.Reflection.Column("Row_Number")]
        [Unique.Lib.NPoco.Column("Row_Number")]
        public int RowNumber { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Row_Data")]
        [Unique.Lib.NPoco.Column("Row_Data")]
        public string RowData { get; set; }


        /// <summary>
        /// ImportGroupGUID and ImportProcessed are nullable, so null is a third state beside a
        /// value; a caller testing ImportProcessed must handle null as well as true and false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Import_Group_GUID")]
        [Unique.Lib.NPoco.Column("Import_Group_GUID")]
        public Guid? ImportGroupGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Import_Processed")]
        [Unique.Lib.NPoco.Column("Import_Processed")]
        public bool? ImportProcessed { get; set; }

        //COLUMNS

        #region IDTOBase members

        public DTOBasic Copy()
        {
            // A shallow clone is enough: the members are Guids, an int, a string and nullable
            // value types, none of them shared mutably through a reference.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

}
