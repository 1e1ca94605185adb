/*
 * Maps rows that tie a billing account to a call type and an optional type of service. The table
 * name used throughout is BillingAccountCallTypeAssoc, which differs from the namespace name, so
 * anything built from SchemaDef or SchemaName targets that table. SchemaDef holds constant names,
 * SchemaName returns them with an optional prefix, and DTOBasic carries one row keyed by GUID.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BillingAccountCallTypeReimbursableAssoc
{
    public class SchemaDef
    {
        /// <summary>
        /// This constant, TableOrViewName() below and the attributes on DTOBasic each repeat the
        /// same literal and must stay equal.
        /// </summary>
        public const string TableOrViewName = "BillingAccountCallTypeAssoc";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdCallTypeGUID = "CallTypeGUID";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BillingAccountCallTypeAssoc"; }
        /// <summary>
        /// With true, the name gets the table prefix. For example, FnCallTypeGUID(true) returns
        /// "BillingAccountCallTypeAssoc.CallTypeGUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        /// <summary>
        /// The remaining Fn methods build their names the same way; with false they return the bare
        /// column, for example "BillingAccountGUID".
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false) { string fdName = "BillingAccountGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnCallTypeGUID(bool includeTableName = false) { string fdName = "CallTypeGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnTypeOfServiceGUID(bool includeTableName = false) { string fdName = "TypeOfServiceGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BillingAccountCallTypeAssoc")]
    [TableName("BillingAccountCallTypeAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase
   , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }

        /// <summary>
        /// BillingAccountGUID and CallTypeGUID are non-nullable and read Guid.Empty when unset;
        /// only TypeOfServiceGUID may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CallTypeGUID")]
        [Unique.Lib.NPoco.Column("CallTypeGUID")]
        public System.Guid CallTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID { get; set; }

        /// <summary>
        /// Shallow copy; all four properties are value types, so the copy is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
