/*
 * Maps the UnassignedSubBillingAccounts view to code for NPoco. SchemaDef gives the names as
 * constants, SchemaName returns them from methods with an optional view-name prefix, DTOBasic
 * carries one row, and Query takes all its querying from CommonQuery bound to DTOBasic. The same
 * column string is written separately in SchemaDef, in SchemaName and in both Column attributes,
 * so renaming a column means changing all four places.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase;
namespace  Unique.DTO.View.UnassignedSubBillingAccounts
{
    public class SchemaDef
    {
        public const string TableOrViewName = "UnassignedSubBillingAccounts";
        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdOffical = "Offical";
        public const string FdSubscriberGUID = "SubscriberGUID";
    
    }
    public class SchemaName
    {
        public string TableOrViewName(){return "UnassignedSubBillingAccounts";}
        /// <summary>
        /// With includeTableName true the name is qualified, e.g. FnGUID(true) returns
        /// "UnassignedSubBillingAccounts.GUID"; the default false returns "GUID" alone.
        /// </summary>
        public string FnGUID(bool includeTableName = false){string name = "GUID"; if (includeTableName) { name = "UnassignedSubBillingAccounts."+name;}  return name; }
        public string FnAccountNumber(bool includeTableName = false){string name = "Account_Number"; if (includeTableName) { name = "UnassignedSubBillingAccounts."+name;}  return name; }
        public string FnOffical(bool includeTableName = false){string name = "Offical"; if (includeTableName) { name = "UnassignedSubBillingAccounts."+name;}  return name; }
        public string FnSubscriberGUID(bool includeTableName = false){string name = "SubscriberGUID"; if (includeTableName) { name = "UnassignedSubBillingAccounts."+name;}  return name; }
    
    }
    [Unique.Utilities.DTO.Reflection.TableOrView("UnassignedSubBillingAccounts")]
    [TableName("UnassignedSubBillingAccounts"), ExplicitColumns]
    [Serializable]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid? GUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Column("Account_Number")]
        public String AccountNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Offical")]
        [Column("Offical")]
        public byte? Offical {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Column("SubscriberGUID")]
        public Guid? SubscriberGUID {get; set;}
    

        /// <summary>
        /// MemberwiseClone gives a shallow copy; since every property here is a Guid?, byte? or
        /// string, the copy shares no mutable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {return (DTOBasic)this.MemberwiseClone(); }
        
    
    }


	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {}
}
