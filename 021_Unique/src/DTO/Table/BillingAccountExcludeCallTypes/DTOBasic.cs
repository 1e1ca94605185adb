/*
 * Maps the BillingAccountExcludeCallTypes table, whose rows pair a billing account with a call
 * type and a flag. SchemaDef holds the table and column names as constants, SchemaName returns
 * them from methods with an optional table prefix, and DTOBasic carries one row keyed by GUID.
 * Column strings repeat across all three and in both attribute sets, so they must change together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BillingAccountExcludeCallTypes
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingAccountExcludeCallTypes";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdCallTypeGUID = "CallTypeGUID";
        public const string FdExcludeFromBill = "Exclude_From_Bill";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BillingAccountExcludeCallTypes"; }
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBillingAccountGUID(bool includeTableName = false) { string fdName = "BillingAccountGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnCallTypeGUID(bool includeTableName = false) { string fdName = "CallTypeGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        /// <summary>
        /// FnExcludeFromBill(true) returns "BillingAccountExcludeCallTypes.Exclude_From_Bill"; the
        /// column name keeps underscores that the property name drops.
        /// </summary>
        public string FnExcludeFromBill(bool includeTableName = false) { string fdName = "Exclude_From_Bill"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BillingAccountExcludeCallTypes")]
    [TableName("BillingAccountExcludeCallTypes")]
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
        /// Both links are non-nullable Guid and read Guid.Empty until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CallTypeGUID")]
        [Unique.Lib.NPoco.Column("CallTypeGUID")]
        public System.Guid CallTypeGUID { get; set; }

        /// <summary>
        /// Non-nullable bool, so a new DTOBasic starts with this flag set to false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Exclude_From_Bill")]
        [Unique.Lib.NPoco.Column("Exclude_From_Bill")]
        public System.Boolean ExcludeFromBill { get; set; }

        /// <summary>
        /// Shallow copy; all four properties are value types, so the copy is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
