/*
 * Describes the VendorInvoiceImportFile table and maps its rows to objects. SchemaDef holds the
 * column names as constants, and SchemaName returns them, optionally table-qualified. DTOBasic
 * carries one row; each property is tied to its column by two parallel attribute sets, one for the
 * reflection utilities and one for NPoco, both reading the same SchemaDef constants. Query
 * supplies a fresh helper typed on DTOBasic and SchemaName, so the table and column text come from
 * this file, and Compare checks two rows field by field.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.VendorInvoiceImportFile
{
    /// <summary>
    /// This is the single source of the column text. The attributes on DTOBasic refer to these
    /// constants, so changing a value here renames the column for both mappers at once.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "VendorInvoiceImportFile";
        public const string FdGUID = "GUID";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdLocalFilePath = "Local_File_Path";
        public const string FdFileName = "File_Name";
        public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
        public const string FdImportDate = "Import_Date";
        public const string FdStatus = "Status";
        public const string FdRecordUploadCount = "Record_Upload_Count";
        public const string FdRecordImportCount = "Record_Import_Count";
        public const string FdImportFailCount = "Import_Fail_Count";
        public const string FdEstimatedTotalCost = "Estimated_Total_Cost";
        public const string FdEstimatedForeignCurrencyTotalCost = "Estimated_Foreign_Currency_Total_Cost";
        public const string FdUploadedImportFile = "Uploaded_Import_File";
        public const string FdMutualImportPath = "Mutual_Import_Path";
         
    }

    /// <summary>
    /// Each method returns a SchemaDef constant, with the literal "VendorInvoiceImportFile." in
    /// front only when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
         public string TableOrViewName() { return Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.TableOrViewName; }

        /// <summary>
        /// Example: FnGUID() gives "GUID" and FnGUID(true) gives "VendorInvoiceImportFile.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdGUID; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnVendorInvoiceGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdVendorInvoiceGUID; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnLocalFilePath(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdLocalFilePath; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnFileName(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdFileName; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnVendorMediaImportTemplateGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdVendorMediaImportTemplateGUID; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnImportDate(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdImportDate; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnStatus(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdStatus; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnRecordUploadCount(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdRecordUploadCount; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnRecordImportCount(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdRecordImportCount; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnImportFailCount(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdImportFailCount; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnEstimatedTotalCost(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdEstimatedTotalCost; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnEstimatedForeignCurrencyTotalCost(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdEstimatedForeignCurrencyTotalCost; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnUploadedImportFile(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdUploadedImportFile; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
        public string FnMutualImportPath(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdMutualImportPath; if (includeTableName) { ret = "VendorInvoiceImportFile." + ret; } return ret; }
    }

    /// <summary>
    /// The NPoco primary key is the literal "GUID" rather than the FdGUID constant, so the two must
    /// be kept in step by hand. With ExplicitColumns, NPoco maps only properties that carry its
    /// Column attribute, so a new property needs that attribute before it is read or written.
    /// </summary>
    [Serializable]
    [TableOrView(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.TableOrViewName)]
    [TableName(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
    {
        /// <summary>
        /// This is the key column, marked for both the reflection utilities and NPoco. As a
        /// non-nullable Guid it holds Guid.Empty until assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdGUID)]
         public System.Guid GUID { get; set; }
        /// <summary>
        /// Non-nullable, so a row built in code without setting it carries Guid.Empty here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdVendorInvoiceGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdVendorInvoiceGUID)]
         public System.Guid VendorInvoiceGUID { get; set; }
        /// <summary>
        /// A null path and an empty string are different values here and in IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdLocalFilePath)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdLocalFilePath)]
         public string LocalFilePath { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdFileName)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdFileName)]
         public string FileName { get; set; }
        /// <summary>
        /// Nullable Guid: null stands for a NULL column value, which is distinct from Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdVendorMediaImportTemplateGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdVendorMediaImportTemplateGUID)]
         public System.Guid? VendorMediaImportTemplateGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdImportDate)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdImportDate)]
         public DateTime? ImportDate { get; set; }
        /// <summary>
        /// Held as byte?, so stored values must fit 0 to 255, and null is kept apart from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdStatus)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdStatus)]
         public byte? Status { get; set; }
        /// <summary>
        /// Each of the three counts is a separate int?, and null differs from 0. Nothing in this
        /// type ties the counts to each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdRecordUploadCount)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdRecordUploadCount)]
         public int? RecordUploadCount { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdRecordImportCount)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdRecordImportCount)]
         public int? RecordImportCount { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdImportFailCount)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdImportFailCount)]
         public int? ImportFailCount { get; set; }
        /// <summary>
        /// decimal? keeps the amount exact, without binary rounding; null means no value, not zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdEstimatedTotalCost)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdEstimatedTotalCost)]
         public decimal? EstimatedTotalCost { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdEstimatedForeignCurrencyTotalCost)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdEstimatedForeignCurrencyTotalCost)]
         public decimal? EstimatedForeignCurrencyTotalCost { get; set; }
        /// <summary>
        /// Unlike most fields here this is a plain Boolean, so it has no null state and defaults to
        /// false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdUploadedImportFile)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdUploadedImportFile)]
         public Boolean UploadedImportFile { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdMutualImportPath)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFile.SchemaDef.FdMutualImportPath)]
         public string MutualImportPath { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so changing the copy's properties never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            var ret = (DTOBasic)this.MemberwiseClone();

            return ret;
        }
    }


     
    /// <summary>
    /// Query operations come from CommonTableQuery&lt;DTOBasic&gt;. GetHelper builds a new
    /// InstanceTableQuery on every call, with no caching, and pairs the row type with SchemaName
    /// for the column text.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {

        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }





    public class Compare
    {
        /// <summary>
        /// Returns true only when all fourteen mapped properties are equal, stopping at the first
        /// difference. Both arguments must be non-null, since reading a property on null throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.VendorInvoiceGUID != second.VendorInvoiceGUID) return false;
            // String == compares ordinally and case-sensitively, so "a.csv" and "A.csv" differ.
            // Two nulls match, but null and "" do not.
            if (first.LocalFilePath != second.LocalFilePath) return false;
            if (first.FileName != second.FileName) return false;
            // This is a lifted comparison on Guid?: null equals null, and null never equals any
            // Guid, including Guid.Empty.
            if (first.VendorMediaImportTemplateGUID != second.VendorMediaImportTemplateGUID) return false;
            // DateTime equality compares ticks only, so two dates with the same ticks but a
            // different Kind still match.
            if (first.ImportDate != second.ImportDate) return false;
            if (first.Status != second.Status) return false;
            if (first.RecordUploadCount != second.RecordUploadCount) return false;
            if (first.RecordImportCount != second.RecordImportCount) return false;
            if (first.ImportFailCount != second.ImportFailCount) return false;
            // Decimal equality ignores scale, so 12.5m and 12.50m match even though they can print
            // differently.
            if (first.EstimatedTotalCost != second.EstimatedTotalCost) return false;
            if (first.EstimatedForeignCurrencyTotalCost != second.EstimatedForeignCurrencyTotalCost) return false;
            if (first.UploadedImportFile != second.UploadedImportFile) return false;
            if (first.MutualImportPath != second.MutualImportPath) return false;

            // Reached only after every comparison above has passed.
            return true;
        }
    }

}
