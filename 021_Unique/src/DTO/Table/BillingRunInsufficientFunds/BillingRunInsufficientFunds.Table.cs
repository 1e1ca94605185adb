/*
 * Maps the BillingRunInsufficientFunds table, which links a billing run GUID and a customer code
 * GUID to a decimal Insufficient_Funds amount. SchemaDef gives the column names as constants, and
 * SchemaName gives them as plain or table-qualified strings. DTOBasic is the row class mapped by
 * attributes, Compare checks two rows field by field, and Query hands out a helper typed with
 * DTOBasic and SchemaName. Each column name appears as a literal in all of these places and must
 * be kept identical across them.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.BillingRunInsufficientFunds
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingRunInsufficientFunds";
        public const string FdGUID = "GUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdInsufficientFunds = "Insufficient_Funds";
    }
    /// <summary>
    /// Each method returns the bare column name, or the hard-coded
    /// "BillingRunInsufficientFunds."-prefixed name when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingRunInsufficientFunds";
        }

        /// <summary>
        /// Example: FnGUID() gives "GUID" and FnGUID(true) gives
        /// "BillingRunInsufficientFunds.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var ret = "GUID";
            if (includeTableName)
            {
                ret = "BillingRunInsufficientFunds.GUID";
            }
            return ret;
        }

        public string FnBillingRunGUID(bool includeTableName = false)
        {
            var ret = "BillingRunGUID";
            if (includeTableName)
            {
                ret = "BillingRunInsufficientFunds.BillingRunGUID";
            }
            return ret;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            var ret = "CustomerCodeGUID";
            if (includeTableName)
            {
                ret = "BillingRunInsufficientFunds.CustomerCodeGUID";
            }
            return ret;
        }

        public string FnInsufficientFunds(bool includeTableName = false)
        {
            var ret = "Insufficient_Funds";
            if (includeTableName)
            {
                ret = "BillingRunInsufficientFunds.Insufficient_Funds";
            }
            return ret;
        }
    }
    [Serializable]
    [TableOrViewAttribute("BillingRunInsufficientFunds")]
    [Unique.Lib.NPoco.TableName("BillingRunInsufficientFunds")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Lib.NPoco.Column("BillingRunGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        public System.Guid BillingRunGUID { get; set; }
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID { get; set; }
        /// <summary>
        /// A non-nullable decimal, so a new instance reads 0 and the amount is never represented as
        /// null here.
        /// </summary>
        [Unique.Lib.NPoco.Column("Insufficient_Funds")]
        [Unique.Utilities.DTO.Reflection.Column("Insufficient_Funds")]
        public decimal InsufficientFunds { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. All properties are value types, so the copy is fully
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {
        /// <summary>
        /// Returns true only when all four properties are equal. Both arguments must be non-null,
        /// or the first property read throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.BillingRunGUID != second.BillingRunGUID)
                return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID)
                return false;
            // Decimal equality ignores scale, so 12.5 and 12.50 count as a match.
            if (first.InsufficientFunds != second.InsufficientFunds)
                return false;

            return true;
        }
    }
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Creates a fresh InstanceTableQuery on each call, typed with this file's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
