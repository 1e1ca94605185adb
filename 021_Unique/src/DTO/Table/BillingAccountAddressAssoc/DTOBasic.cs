/*
 * Maps the BillingAccountAddressAssoc table. SchemaDef exposes its name and columns as constants,
 * SchemaName returns them from methods with an optional "Table." prefix, and DTOBasic holds one
 * row keyed by GUID. Column names repeat as literals across all three and in the attributes, so
 * they must be changed together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BillingAccountAddressAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingAccountAddressAssoc";
        public const string FdGUID = "GUID";
        public const string FdAddressGUID = "AddressGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BillingAccountAddressAssoc"; }
        /// <summary>
        /// FnGUID(true) returns "BillingAccountAddressAssoc.GUID" and the default false returns
        /// "GUID"; each Fn method below follows the same rule.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnAddressGUID(bool includeTableName = false) { string fdName = "AddressGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBillingAccountGUID(bool includeTableName = false) { string fdName = "BillingAccountGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BillingAccountAddressAssoc")]
    [TableName("BillingAccountAddressAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase
   , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Both link columns are non-nullable Guid, so an unset value reads as Guid.Empty rather
        /// than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AddressGUID")]
        [Unique.Lib.NPoco.Column("AddressGUID")]
        public System.Guid AddressGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }

        /// <summary>
        /// Shallow copy; every property is a Guid, so the copy shares nothing mutable with the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
