/*
 * Maps rows of the BillingPeriodFundingSummary view, each giving a billing period, a funded
 * program, an optional customer code, and allotment, available allotment and charged amounts.
 * SchemaDef holds the column names as constants and SchemaName returns them, optionally qualified
 * with the view name. DTOBasic implements only IDTOBase and tags every property for both mapping
 * layers. Query binds CommonQuery to this DTO with no additions.
 */
using System;
using Unique.CoreBase;
using Unique.Meta;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingPeriodFundingSummary
{
    //*****************************************
    public class SchemaDef
    { 
        public const string TableOrViewName = "BillingPeriodFundingSummary";
        public const string FdBillingPeriodGUID = "BillingPeriodGUID";
        public const string FdFundedProgram = "Funded_Program";
        /// <summary>
        /// CustomerCodeGUID maps to a Guid? on DTOBasic, so a row may have no customer code link.
        /// </summary>
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdAllotment = "Allotment";
        public const string FdAvailableAllotment = "Available_Allotment";
        public const string FdChargedAmount = "Charged_Amount";
    }

    //  Schema Asset
    //********************************************
    public class SchemaName
    {
        /// <summary>
        /// Qualified names built from this view name are, for example,
        /// "BillingPeriodFundingSummary.Allotment" from FnAllotment(true).
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingPeriodFundingSummary";
        }

        public string FnBillingPeriodGUID(  bool includeTableName = false )
        {
            string fn = "BillingPeriodGUID";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        public string FnFundedProgram(  bool includeTableName = false )
        {
            string fn = "Funded_Program";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        public string FnCustomerCodeGUID(  bool includeTableName = false )
        {
            string fn = "CustomerCodeGUID";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        public string FnCustomerCode(  bool includeTableName = false )
        {
            string fn = "Customer_Code";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        public string FnAllotment(  bool includeTableName = false )
        {
            string fn = "Allotment";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        public string FnAvailableAllotment(  bool includeTableName = false )
        {
            string fn = "Available_Allotment";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        public string FnChargedAmount(  bool includeTableName = false )
        {
            string fn = "Charged_Amount";
            return ( includeTableName ) ? "BillingPeriodFundingSummary." + fn : fn;
        }
        
    } // End of class SchemaName
    //*****************************************

    //  DTO Asset 
    //****************************************
    
    [Serializable]
    [TableOrView( "BillingPeriodFundingSummary" )]
    [TableName( "BillingPeriodFundingSummary" )]
    [ExplicitColumns]
    public class DTOBasic :  IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
        [Unique.Lib.NPoco.Column("BillingPeriodGUID")]    
        public Guid  BillingPeriodGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
        [Unique.Lib.NPoco.Column("Funded_Program")]
        public string  FundedProgram           {get;set;} 
        /// <summary>
        /// Null means no customer code link and is different from Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid?  CustomerCodeGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        [Unique.Lib.NPoco.Column("Customer_Code")]
        public string  CustomerCode           {get;set;} 
        /// <summary>
        /// Allotment and AvailableAllotment are non-nullable decimals while ChargedAmount is
        /// decimal?. A new DTOBasic therefore shows Allotment 0 and AvailableAllotment 0 but
        /// ChargedAmount null. For example, AvailableAllotment - ChargedAmount is null until
        /// ChargedAmount is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Allotment")]
        [Unique.Lib.NPoco.Column("Allotment")]
        public decimal  Allotment             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Available_Allotment")]
        [Unique.Lib.NPoco.Column("Available_Allotment")]
        public decimal  AvailableAllotment             {get;set;} 
        /// <summary>
        /// Nullable, so a summary row can report no charge as distinct from a charge of zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Charged_Amount")]
        [Unique.Lib.NPoco.Column("Charged_Amount")]
        public decimal?  ChargedAmount             {get;set;} 

        /// <summary>
        /// Shallow clone: decimals and Guids are copied and strings shared, so the copy can be
        /// changed without affecting the original.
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

} // End of namespace BillingPeriodFundingSummary
