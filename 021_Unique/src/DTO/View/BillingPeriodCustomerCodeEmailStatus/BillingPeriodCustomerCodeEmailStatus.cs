/*
 * Maps rows of the BillingPeriodCustomerCodeEmailStatus view, each pairing a billing period GUID
 * and a customer code with a log message. Unlike most of the view DTOs, this DTOBasic implements
 * only IDTOBase and has no GUID property. Its single Guid is BillingPeriodGUID. Query binds
 * CommonQuery to this DTO and adds nothing.
 */
using System;
using Unique.CoreBase;
using Unique.Meta;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingPeriodCustomerCodeEmailStatus
{
    //*****************************************
    public class SchemaDef
    { 
        public const string TableOrViewName = "BillingPeriodCustomerCodeEmailStatus";
        /// <summary>
        /// BillingPeriodGUID is the only identifier column. Nothing here marks a key, so code
        /// should not assume one row per billing period.
        /// </summary>
        public const string FdBillingPeriodGUID = "BillingPeriodGUID";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdLogMessage = "Log_Message";
    }

    //  Schema Asset
    //********************************************
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingPeriodCustomerCodeEmailStatus";
        }

        public string FnBillingPeriodGUID(  bool includeTableName = false )
        {
            string fn = "BillingPeriodGUID";
            // FnBillingPeriodGUID(true) yields
            // "BillingPeriodCustomerCodeEmailStatus.BillingPeriodGUID".
            return ( includeTableName ) ? "BillingPeriodCustomerCodeEmailStatus." + fn : fn;
        }
        public string FnCustomerCode(  bool includeTableName = false )
        {
            string fn = "Customer_Code";
            return ( includeTableName ) ? "BillingPeriodCustomerCodeEmailStatus." + fn : fn;
        }
        public string FnLogMessage(  bool includeTableName = false )
        {
            string fn = "Log_Message";
            return ( includeTableName ) ? "BillingPeriodCustomerCodeEmailStatus." + fn : fn;
        }
        
    } // End of class SchemaName
    //*****************************************

    //  DTO Asset 
    //****************************************
    
    [Serializable]
    [TableOrView( "BillingPeriodCustomerCodeEmailStatus" )]
    [TableName( "BillingPeriodCustomerCodeEmailStatus" )]
    [ExplicitColumns]
    public class DTOBasic :  IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
        [Unique.Lib.NPoco.Column("BillingPeriodGUID")]    
        public Guid  BillingPeriodGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        [Unique.Lib.NPoco.Column("Customer_Code")]
        public string  CustomerCode           {get;set;} 
        /// <summary>
        /// LogMessage is a plain string with no length or format rule in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Log_Message")]
        [Unique.Lib.NPoco.Column("Log_Message")]
        public string  LogMessage           {get;set;} 

        /// <summary>
        /// Shallow clone: the Guid is copied and both strings are shared references, so the copy
        /// can be changed independently.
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

} // End of namespace BillingPeriodCustomerCodeEmailStatus
