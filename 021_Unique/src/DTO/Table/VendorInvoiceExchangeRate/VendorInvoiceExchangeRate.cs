/*
 * Describes the VendorInvoiceExchangeRate table, whose rows tie a vendor invoice to an
 * exchange-rate type and an exchange-rate record through three GUID columns. SchemaDef and
 * SchemaName give the column names, bare or table-qualified, on the same pattern as the
 * VendorInvoice names. DTOBasic is the row object mapped to those columns, and Compare checks two
 * rows field by field. Query hands out an InstanceTableQuery typed on DTOBasic and SchemaName, so
 * table-level queries can use both together.
 */
using System;

using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.VendorInvoiceExchangeRate
{
    public class SchemaDef
    {
        public const string TableOrViewName = "VendorInvoiceExchangeRate";
        public const string FdGUID = "GUID";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdCurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
        public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";        
    }
    
    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnVendorInvoiceGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdVendorInvoiceGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnCurrencyExchangeRateTypeGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCurrencyExchangeRateTypeGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCurrencyExchangeRateMainGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }                
    }

    /// <summary>
    /// Each mapping is declared twice, once through the NPoco alias and once through the program's
    /// own attributes. Both name the same column, so a rename has to change both strings and the
    /// matching SchemaDef constant.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceExchangeRate")]
    [NPoco.TableName("VendorInvoiceExchangeRate"),
     NPoco.PrimaryKey("GUID"),
     NPoco.ExplicitColumns]


    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// GUID is the key for both attribute sets. As a non-nullable Guid, it holds Guid.Empty
        /// until it is set.
        /// </summary>
        [PrimaryKey]
        [NPoco.Column("GUID"), Column("GUID")]   
        public Guid GUID { get; set; }

        [NPoco.Column("VendorInvoiceGUID"), Column("VendorInvoiceGUID")]   
        public Guid VendorInvoiceGUID { get; set; }

        [NPoco.Column("CurrencyExchangeRateTypeGUID"), Column("CurrencyExchangeRateTypeGUID")]   
        public Guid CurrencyExchangeRateTypeGUID { get; set; }

        [NPoco.Column("CurrencyExchangeRateMainGUID"), Column("CurrencyExchangeRateMainGUID")]   
        public Guid CurrencyExchangeRateMainGUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies every field, and all four are Guid values, so the copy shares
        /// nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
        
    public class Compare
    {
        
        /// <summary>
        /// Returns false at the first differing Guid and true only when all four match. Passing
        /// null for either argument throws NullReferenceException on the first property access.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
                                               if (first.GUID != second.GUID) return false;
                                   if (first.VendorInvoiceGUID != second.VendorInvoiceGUID) return false;
                                   if (first.CurrencyExchangeRateTypeGUID != second.CurrencyExchangeRateTypeGUID) return false;
                                   if (first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID) return false;
        
            return true;
        }        

    }



    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }   
    }

    
}
