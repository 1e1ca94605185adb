/*
 * Maps the VendorInvoiceImportFileRawDataRow table. Each row carries its own GUID key, the GUID of
 * an import file, a row number, the row's text, and a processing status with an optional failure
 * message. Column names live once in SchemaDef and feed both the SchemaName accessor and the
 * paired reflection and NPoco attributes on DTOBasic. Query hands out a helper typed on DTOBasic
 * and SchemaName, and Compare tests two rows for equality across all six properties.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.VendorInvoiceImportFileRawDataRow
{
    /// <summary>
    /// Several column strings, such as "Row_Number" and "Process_Status", keep underscores that the
    /// constant and property names do not.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "VendorInvoiceImportFileRawDataRow";
        public const string FdGUID = "GUID";
        public const string FdVendorInvoiceImportFileGUID = "VendorInvoiceImportFileGUID";
        public const string FdRowNumber = "Row_Number";
        public const string FdRowData = "Row_Data";
        public const string FdProcessStatus = "Process_Status";
        public const string FdFailureInformationMessage = "Failure_Information_Message";
         
    }

    public class SchemaName
    {
         public string TableOrViewName() { return Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.TableOrViewName; }

        public string FnGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdGUID; if (includeTableName) { ret = "VendorInvoiceImportFileRawDataRow." + ret; } return ret; }
        public string FnVendorInvoiceImportFileGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdVendorInvoiceImportFileGUID; if (includeTableName) { ret = "VendorInvoiceImportFileRawDataRow." + ret; } return ret; }
        /// <summary>
        /// Example: FnRowNumber() gives "Row_Number", and FnRowNumber(true) gives
        /// "VendorInvoiceImportFileRawDataRow.Row_Number".
        /// </summary>
        public string FnRowNumber(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdRowNumber; if (includeTableName) { ret = "VendorInvoiceImportFileRawDataRow." + ret; } return ret; }
        public string FnRowData(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdRowData; if (includeTableName) { ret = "VendorInvoiceImportFileRawDataRow." + ret; } return ret; }
        public string FnProcessStatus(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdProcessStatus; if (includeTableName) { ret = "VendorInvoiceImportFileRawDataRow." + ret; } return ret; }
        public string FnFailureInformationMessage(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdFailureInformationMessage; if (includeTableName) { ret = "VendorInvoiceImportFileRawDataRow." + ret; } return ret; }
    }

    /// <summary>
    /// NPoco's key is the literal "GUID", which must be kept equal to FdGUID by hand. With
    /// ExplicitColumns, only properties carrying the NPoco Column attribute are mapped.
    /// </summary>
    [Serializable]
    [TableOrView(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.TableOrViewName)]
    [TableName(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdGUID)]
         public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdVendorInvoiceImportFileGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdVendorInvoiceImportFileGUID)]
         public System.Guid VendorInvoiceImportFileGUID { get; set; }
        /// <summary>
        /// Int32 without null, so an unset row number reads 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdRowNumber)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdRowNumber)]
         public Int32 RowNumber { get; set; }
        /// <summary>
        /// Stored as a plain string; nothing in this type parses it or limits its length.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdRowData)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdRowData)]
         public string RowData { get; set; }
        /// <summary>
        /// Non-nullable byte: values must fit 0 to 255, and it defaults to 0 when not set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdProcessStatus)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdProcessStatus)]
         public byte ProcessStatus { get; set; }
        /// <summary>
        /// As a reference type it may be null as well as empty, and IsMatch treats the two as
        /// different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdFailureInformationMessage)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.SchemaDef.FdFailureInformationMessage)]
         public string FailureInformationMessage { get; set; }

        /// <summary>
        /// Every property is a value type or an immutable string, so the shallow clone behaves as
        /// an independent copy.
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
        /// Builds a fresh InstanceTableQuery on each call; nothing is cached between calls.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }





    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing property and true only when all six match. Passing
        /// null for either argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.VendorInvoiceImportFileGUID != second.VendorInvoiceImportFileGUID) return false;
            if (first.RowNumber != second.RowNumber) return false;
            // The string comparison is ordinal and case-sensitive, so the same row text with
            // different letter case or trailing spaces counts as a change.
            if (first.RowData != second.RowData) return false;
            if (first.ProcessStatus != second.ProcessStatus) return false;
            if (first.FailureInformationMessage != second.FailureInformationMessage) return false;

            return true;
        }
    }

}
