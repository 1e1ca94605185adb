/*
 * Maps a VendorMediaImportProjectFileList row, three Guid columns for project, group and file, to
 * a serializable object through paired Column attributes that must name the same column. Unlike
 * the other row types here, it does not implement GUIDField.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorMediaImportProjectFileList
{


    [Serializable]
    [TableOrView("VendorMediaImportProjectFileList")]
    [TableName("VendorMediaImportProjectFileList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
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

        //COLUMNS

        #region IDTOBase members

        public DTOBasic Copy()
        {
            // The clone is shallow but holds only Guid values, so it is fully independent of the
            // source.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

}
