/*
 * Maps the VendorMediaImportProject table to a DTOBasic row, with a SchemaName accessor, a Query
 * helper and a field-by-field Compare. This table has no SchemaDef class, so each column name is
 * written as a string literal in its SchemaName method and again in its pair of column attributes.
 * Renaming a column means editing three places that nothing checks against each other.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.VendorMediaImportProject
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the literal table name. The same text is repeated in the prefix of each method
        /// below and in the class attributes.
        /// </summary>
        public string TableOrViewName() { return "VendorMediaImportProject"; }
        public string FnGUID(bool includeTableName = false) { string ret = "GUID"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
        public string FnVendorGUID(bool includeTableName = false) { string ret = "VendorGUID"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
        /// <summary>
        /// Example: FnImportName() gives "Import_Name", and FnImportName(true) gives
        /// "VendorMediaImportProject.Import_Name".
        /// </summary>
        public string FnImportName(bool includeTableName = false) { string ret = "Import_Name"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
        public string FnExchangeRateGUID(bool includeTableName = false) { string ret = "ExchangeRateGUID"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
        public string FnMonth(bool includeTableName = false) { string ret = "Month"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
        public string FnFiscalYear(bool includeTableName = false) { string ret = "Fiscal_Year"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
        public string FnDefaultInstallDate(bool includeTableName = false) { string ret = "Default_Install_Date"; if (includeTableName) { ret = "VendorMediaImportProject." + ret; } return ret; }
         
    }

    [Serializable]
    [TableOrView("VendorMediaImportProject")]
    [TableName("VendorMediaImportProject")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Guid VendorGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Import_Name")]
        [Unique.Lib.NPoco.Column("Import_Name")]
        public string ImportName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("ExchangeRateGUID")]
        [Unique.Lib.NPoco.Column("ExchangeRateGUID")]
        public Guid? ExchangeRateGUID { get; set; }
        /// <summary>
        /// A byte, so values must fit 0 to 255; the type itself does not narrow the range further.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Month")]
        [Unique.Lib.NPoco.Column("Month")]
        public byte Month { get; set; }
        /// <summary>
        /// Held as text, not a number, so it is stored and compared as a string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Unique.Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Default_Install_Date")]
        [Unique.Lib.NPoco.Column("Default_Install_Date")]
        public DateTime? DefaultInstallDate { get; set; }

        /// <summary>
        /// A shallow clone is enough: all properties are value types, nullable value types or
        /// strings, so the copy can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy()
        {
            var ret = (DTOBasic)this.MemberwiseClone();

            return ret;
        }
    }


     
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {

        /// <summary>
        /// Creates a new helper per call, typed on this DTOBasic and SchemaName.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }





    public class Compare
    {
        /// <summary>
        /// Checks all seven properties in declaration order and stops at the first mismatch.
        /// ExchangeRateGUID and DefaultInstallDate use lifted comparison, so two nulls match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.VendorGUID != second.VendorGUID) return false;
            if (first.ImportName != second.ImportName) return false;
            if (first.ExchangeRateGUID != second.ExchangeRateGUID) return false;
            if (first.Month != second.Month) return false;
            if (first.FiscalYear != second.FiscalYear) return false;
            if (first.DefaultInstallDate != second.DefaultInstallDate) return false;

            return true;
        }
    }

}
