/*
 * Maps the VendorInvoiceImportFileAssociatedFilters table, whose rows hold two GUIDs and a byte
 * filter type. The layout matches the neighbouring tables: constant column names, a SchemaName
 * accessor, a DTOBasic row with paired reflection and NPoco attributes, a Query helper and a
 * field-by-field Compare.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters
{
    public class SchemaDef
    {
        public const string TableOrViewName = "VendorInvoiceImportFileAssociatedFilters";
        public const string FdVendorInvoiceImportFileGUID = "VendorInvoiceImportFileGUID";
        public const string FdFilterType = "FilterType";
        public const string FdAssociatedGUID = "AssociatedGUID";
         
    }

    public class SchemaName
    {
         public string TableOrViewName() { return Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.TableOrViewName; }

        public string FnVendorInvoiceImportFileGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdVendorInvoiceImportFileGUID; if (includeTableName) { ret = "VendorInvoiceImportFileAssociatedFilters." + ret; } return ret; }
        public string FnFilterType(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdFilterType; if (includeTableName) { ret = "VendorInvoiceImportFileAssociatedFilters." + ret; } return ret; }
        public string FnAssociatedGUID(bool includeTableName = false) { string ret = Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdAssociatedGUID; if (includeTableName) { ret = "VendorInvoiceImportFileAssociatedFilters." + ret; } return ret; }
    }

    /// <summary>
    /// The key is composite. NPoco gets both columns in one comma-separated string, listed
    /// AssociatedGUID first, while the reflection utilities find the key through the PrimaryKey
    /// attribute on each of the two properties. FilterType is not part of the key. This type has no
    /// GUID property and does not implement GUIDField.
    /// </summary>
    [Serializable]
    [TableOrView(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.TableOrViewName)]
    [TableName(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey("AssociatedGUID,VendorInvoiceImportFileGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdVendorInvoiceImportFileGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdVendorInvoiceImportFileGUID)]
         public System.Guid VendorInvoiceImportFileGUID { get; set; }
        /// <summary>
        /// Non-nullable byte, so it defaults to 0 when not set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdFilterType)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdFilterType)]
         public byte FilterType { get; set; }
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdAssociatedGUID)]
        [Unique.Lib.NPoco.Column(Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.SchemaDef.FdAssociatedGUID)]
         public System.Guid AssociatedGUID { get; set; }

        /// <summary>
        /// A shallow clone is enough, because all three properties are value types.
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
        /// Returns a new helper on each call; nothing is cached.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }





    public class Compare
    {
        /// <summary>
        /// Compares all three columns, FilterType included, so two rows with the same key pair but
        /// different filter types do not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.VendorInvoiceImportFileGUID != second.VendorInvoiceImportFileGUID) return false;
            if (first.FilterType != second.FilterType) return false;
            if (first.AssociatedGUID != second.AssociatedGUID) return false;

            return true;
        }
    }

}
