/*
 * Maps rows of the BillingPeriodByAccount view to objects and gives its column names in two forms:
 * compile-time constants in SchemaDef, and SchemaName instance methods that can prefix a name with
 * the view name. DTOBasic puts two Column attributes on each property, one from
 * Unique.Utilities.DTO.Reflection and one from Unique.Lib.NPoco, with the same column name in
 * both. Reflection-based code and the NPoco layer therefore bind to the same columns. The view
 * name appears as a literal in SchemaDef, in SchemaName and in both class attributes, so all of
 * them must change together.
 */
using System;
using Unique.CoreBase;
using Unique.Meta;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingPeriodByAccount
{
    //*****************************************
    public class SchemaDef
    { 
        /// <summary>
        /// These literals must match the Column attribute arguments on DTOBasic and the strings
        /// returned by SchemaName, because the compiler does not link them.
        /// </summary>
        public const string TableOrViewName = "BillingPeriodByAccount";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdBillingPeriod = "Billing_Period";
    }

    //  Schema Asset
    //********************************************
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingPeriodByAccount";
        }

        /// <summary>
        /// With includeTableName true this returns "BillingPeriodByAccount.GUID", which can be used
        /// where joined tables share a column name. With the default false it returns just "GUID".
        /// </summary>
        public string FnGUID(  bool includeTableName = false )
        {
            string fn = "GUID";
            return ( includeTableName ) ? "BillingPeriodByAccount." + fn : fn;
        }
        public string FnBillingAccountGUID(  bool includeTableName = false )
        {
            string fn = "BillingAccountGUID";
            return ( includeTableName ) ? "BillingPeriodByAccount." + fn : fn;
        }
        public string FnFiscalYear(  bool includeTableName = false )
        {
            string fn = "Fiscal_Year";
            return ( includeTableName ) ? "BillingPeriodByAccount." + fn : fn;
        }
        public string FnBillToDate(  bool includeTableName = false )
        {
            string fn = "Bill_To_Date";
            return ( includeTableName ) ? "BillingPeriodByAccount." + fn : fn;
        }
        public string FnBillingPeriod(  bool includeTableName = false )
        {
            string fn = "Billing_Period";
            return ( includeTableName ) ? "BillingPeriodByAccount." + fn : fn;
        }
        
    } // End of class SchemaName
    //*****************************************

    //  DTO Asset 
    //****************************************
    
    [Serializable]
    [TableOrView( "BillingPeriodByAccount" )]
    [TableName( "BillingPeriodByAccount" )]
    [ExplicitColumns]
    public class DTOBasic :  IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]    
        public Guid  GUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]    
        public Guid  BillingAccountGUID             {get;set;} 
        /// <summary>
        /// FiscalYear is a string rather than a number, so comparing or sorting it in .NET is
        /// textual.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year")]
        [Unique.Lib.NPoco.Column("Fiscal_Year")]    
        public string  FiscalYear           {get;set;} 
        /// <summary>
        /// BillToDate is a non-nullable DateTime, so a new DTOBasic holds DateTime.MinValue until
        /// it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
        [Unique.Lib.NPoco.Column("Bill_To_Date")]    
        public DateTime  BillToDate             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Billing_Period")]
        [Unique.Lib.NPoco.Column("Billing_Period")]    
        public string  BillingPeriod          {get;set;} 

        /// <summary>
        /// MemberwiseClone makes a shallow copy and returns object, hence the cast. Guid and
        /// DateTime values are duplicated and the string references are shared, which is harmless
        /// because strings are immutable.
        /// </summary>
        public DTOBasic Copy()
        { 
             return (DTOBasic)this.MemberwiseClone(); 
        }
    } // End of class DTOBasic

} // End of namespace BillingPeriodByAccount
