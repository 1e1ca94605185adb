/*
 * Describes rows of the BillingPeriodChargeExpectedOwnership view, which link a record GUID to an
 * optional customer code and an optional organization with its name and path. SchemaDef holds the
 * column names as constants and SchemaName returns them, optionally prefixed with the view name.
 * DTOBasic is the row object, with each property tagged for both the reflection and NPoco mapping
 * layers. Query derives from CommonQuery<DTOBasic> and adds no members, so all of its query
 * behaviour comes from that base, typed to this DTO.
 */
using System;
using Unique.CoreBase;
using Unique.Meta;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingPeriodChargeExpectedOwnership
{
    //*****************************************
    public class SchemaDef
    { 
        /// <summary>
        /// Because these are const, they can be used where a compile-time constant is required,
        /// such as attribute arguments or switch labels, which SchemaName's methods cannot supply.
        /// </summary>
        public const string TableOrViewName = "BillingPeriodChargeExpectedOwnership";
        public const string FdGUID = "GUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
    }

    //  Schema Asset
    //********************************************
    public class SchemaName
    {
        /// <summary>
        /// SchemaName has no state, but its methods are instance methods, so callers must create a
        /// SchemaName before asking for any name.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingPeriodChargeExpectedOwnership";
        }

        /// <summary>
        /// For example, FnGUID(true) gives "BillingPeriodChargeExpectedOwnership.GUID" and FnGUID()
        /// gives "GUID"; the other Fn methods follow the same pattern.
        /// </summary>
        public string FnGUID(  bool includeTableName = false )
        {
            string fn = "GUID";
            return ( includeTableName ) ? "BillingPeriodChargeExpectedOwnership." + fn : fn;
        }
        public string FnCustomerCodeGUID(  bool includeTableName = false )
        {
            string fn = "CustomerCodeGUID";
            return ( includeTableName ) ? "BillingPeriodChargeExpectedOwnership." + fn : fn;
        }
        public string FnCustomerCode(  bool includeTableName = false )
        {
            string fn = "Customer_Code";
            return ( includeTableName ) ? "BillingPeriodChargeExpectedOwnership." + fn : fn;
        }
        public string FnOrganizationGUID(  bool includeTableName = false )
        {
            string fn = "OrganizationGUID";
            return ( includeTableName ) ? "BillingPeriodChargeExpectedOwnership." + fn : fn;
        }
        public string FnOrganizationName(  bool includeTableName = false )
        {
            string fn = "Organization_Name";
            return ( includeTableName ) ? "BillingPeriodChargeExpectedOwnership." + fn : fn;
        }
        public string FnOrganizationPath(  bool includeTableName = false )
        {
            string fn = "Organization_Path";
            return ( includeTableName ) ? "BillingPeriodChargeExpectedOwnership." + fn : fn;
        }
        
    } // End of class SchemaName
    //*****************************************

    //  DTO Asset 
    //****************************************
    
    [Serializable]
    [TableOrView( "BillingPeriodChargeExpectedOwnership" )]
    [TableName( "BillingPeriodChargeExpectedOwnership" )]
    [ExplicitColumns]
    public class DTOBasic :  IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is non-nullable here, while CustomerCodeGUID and OrganizationGUID below are Guid?.
        /// A row can therefore carry its own id with no customer code or organization link. A null
        /// link is a different value from Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]    
        public Guid  GUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid?  CustomerCodeGUID             {get;set;} 
        /// <summary>
        /// CustomerCode is kept as text alongside CustomerCodeGUID. The class does not check that
        /// the two agree.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        [Unique.Lib.NPoco.Column("Customer_Code")]
        public string  CustomerCode           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid?  OrganizationGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string  OrganizationName           {get;set;} 
        /// <summary>
        /// OrganizationPath is stored as an opaque string, and nothing in this class parses or
        /// splits it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string  OrganizationPath           {get;set;} 

        /// <summary>
        /// Copy is shallow: the nullable Guids are copied by value and the strings are shared.
        /// Setting a property on the copy does not change the original.
        /// </summary>
        public DTOBasic Copy()
        { 
             return (DTOBasic)this.MemberwiseClone(); 
        }
    } // End of class DTOBasic

    //  Query Asset
    //********************************************
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    } // End of class Query
    //********************************************

} // End of namespace BillingPeriodChargeExpectedOwnership
