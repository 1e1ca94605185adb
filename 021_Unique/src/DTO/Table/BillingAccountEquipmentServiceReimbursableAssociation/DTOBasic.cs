/*
 * Maps the BillingAccountEquipmentServiceReimbursableAssociation table, whose rows link a billing
 * account to an equipment service type and a type of service. SchemaDef holds the names as
 * constants, SchemaName returns them from methods with an optional table prefix, and DTOBasic
 * carries one row keyed by GUID. Each column name is repeated as a literal in all three places and
 * in both attribute sets.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BillingAccountEquipmentServiceReimbursableAssociation
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingAccountEquipmentServiceReimbursableAssociation";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BillingAccountEquipmentServiceReimbursableAssociation"; }
        /// <summary>
        /// FnGUID(true) returns "BillingAccountEquipmentServiceReimbursableAssociation.GUID" and
        /// the default false returns "GUID"; the other Fn methods follow the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBillingAccountGUID(bool includeTableName = false) { string fdName = "BillingAccountGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnEquipmentServiceTypeGUID(bool includeTableName = false) { string fdName = "EquipmentServiceTypeGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnTypeOfServiceGUID(bool includeTableName = false) { string fdName = "TypeOfServiceGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BillingAccountEquipmentServiceReimbursableAssociation")]
    [TableName("BillingAccountEquipmentServiceReimbursableAssociation")]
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
        /// All link columns here are non-nullable Guids with no null state, reading Guid.Empty
        /// until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceTypeGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID { get; set; }

        /// <summary>
        /// Unlike in the call-type association, TypeOfServiceGUID is non-nullable here, so it can
        /// never be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Guid TypeOfServiceGUID { get; set; }

        /// <summary>
        /// Shallow copy; all properties are Guid values, so the copy shares no state with the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
