/*
 * Maps one row of VendorMediaImportProjectGroupList to a serializable object holding the group's
 * own GUID, its project, vendor and template keys, the template and import names, month and fiscal
 * year, and an optional exchange key and default install date. Every property carries matching
 * Column attributes from both mapping libraries, and the two must name the same column.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorMediaImportProjectGroupList
{


    [Serializable]
    [TableOrView("VendorMediaImportProjectGroupList")]
    [TableName("VendorMediaImportProjectGroupList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {


        #region GUIDField Members

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        #endregion


        [Unique.Utilities.DTO.Reflection.Column("ProjectGUID")]
        [Unique.Lib.NPoco.Column("ProjectGUID")]
        public Guid ProjectGUID { get; set; }


        /// <summary>
        /// Disabled is a non-nullable bool, so the object always holds true or false, and a freshly
        /// constructed instance has Disabled false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Disabled")]
        [Unique.Lib.NPoco.Column("Disabled")]
        public bool Disabled { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Guid VendorGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("TemplateGUID")]
        [Unique.Lib.NPoco.Column("TemplateGUID")]
        public Guid TemplateGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Template_Name")]
        [Unique.Lib.NPoco.Column("Template_Name")]
        public string TemplateName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Import_Name")]
        [Unique.Lib.NPoco.Column("Import_Name")]
        public string ImportName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Month")]
        [Unique.Lib.NPoco.Column("Month")]
        public byte Month { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Unique.Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear { get; set; }


        /// <summary>
        /// Named ExchangeGUID here but ExchangeRateGUID in VendorMediaImportList, so code matching
        /// these two row types by column name will not pair them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ExchangeGUID")]
        [Unique.Lib.NPoco.Column("ExchangeGUID")]
        public Guid? ExchangeGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Default_Install_Date")]
        [Unique.Lib.NPoco.Column("Default_Install_Date")]
        public DateTime? DefaultInstallDate { get; set; }

        //COLUMNS

        #region IDTOBase members

        public DTOBasic Copy()
        {
            // A shallow copy suffices, as every member is a value type, nullable value type or
            // immutable string.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

}
