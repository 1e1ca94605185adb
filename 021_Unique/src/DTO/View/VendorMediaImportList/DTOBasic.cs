/*
 * Maps one row of the VendorMediaImportList view to a serializable object whose properties are
 * filled by column name. Each property carries two Column attributes, one from each mapping
 * library, and both must name the same column or the two mapping paths would read different
 * fields. Copy returns a clone that a caller can edit without changing the original row object.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorMediaImportList
{


    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry its Column attribute, so a new
    /// property without one is ignored by that mapper.
    /// </summary>
    [Serializable]
    [TableOrView("VendorMediaImportList")]
    [TableName("VendorMediaImportList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {


        #region GUIDField Members

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        #endregion


        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Guid VendorGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Import_Name")]
        [Unique.Lib.NPoco.Column("Import_Name")]
        public string ImportName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("ExchangeRateGUID")]
        [Unique.Lib.NPoco.Column("ExchangeRateGUID")]
        public Guid? ExchangeRateGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Month")]
        [Unique.Lib.NPoco.Column("Month")]
        public byte Month { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Unique.Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Default_Install_Date")]
        [Unique.Lib.NPoco.Column("Default_Install_Date")]
        public DateTime? DefaultInstallDate { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        public string VendorName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Vendor_Email_Address")]
        [Unique.Lib.NPoco.Column("Vendor_Email_Address")]
        public string VendorEmailAddress { get; set; }

        //COLUMNS

        #region IDTOBase members

        public DTOBasic Copy()
        {
            // MemberwiseClone is shallow, but every property here is a value type or an immutable
            // string, so the copy shares no mutable state with the source.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

}
