/*
 * Binds the UnofficialAccountBillingListView view to code. SchemaDef lists its name and columns as
 * constants, SchemaName returns the same names with an optional view prefix, DTOBasic receives one
 * row through NPoco's attribute mapping, and Query reuses CommonQuery for DTOBasic without adding
 * anything. The column strings are repeated independently across these types and the attributes,
 * so they must be edited together whenever the view changes.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase;
namespace  Unique.DTO.View.UnofficialAccountBillingListView
{
    public class SchemaDef
    {
        public const string TableOrViewName = "UnofficialAccountBillingListView";
        /// <summary>
        /// Fd constants are bare column names with no view prefix; SchemaName is the place to get a
        /// qualified name.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdAccountType = "Account_Type";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdCreatedDate = "Created_Date";
        public const string FdStatementBalance = "Statement_Balance";
        public const string FdPreviousBalance = "Previous_Balance";
        public const string FdCurrentStatus = "Current_Status";
        public const string FdFutureStatus = "Future_Status";
        public const string FdFutureDateRequested = "Future_Date_Requested";
        public const string FdBillingHistoryGUID = "BillingHistoryGUID";
    
    }
    public class SchemaName
    {
        public string TableOrViewName(){return "UnofficialAccountBillingListView";}
        /// <summary>
        /// The name is qualified only when includeTableName is true, e.g. FnGUID(true) yields
        /// "UnofficialAccountBillingListView.GUID" and FnGUID() yields "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false){string name = "GUID"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnAccountNumber(bool includeTableName = false){string name = "Account_Number"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnAccountType(bool includeTableName = false){string name = "Account_Type"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnOrganizationName(bool includeTableName = false){string name = "Organization_Name"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnCreatedDate(bool includeTableName = false){string name = "Created_Date"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnStatementBalance(bool includeTableName = false){string name = "Statement_Balance"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnPreviousBalance(bool includeTableName = false){string name = "Previous_Balance"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnCurrentStatus(bool includeTableName = false){string name = "Current_Status"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnFutureStatus(bool includeTableName = false){string name = "Future_Status"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnFutureDateRequested(bool includeTableName = false){string name = "Future_Date_Requested"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
        public string FnBillingHistoryGUID(bool includeTableName = false){string name = "BillingHistoryGUID"; if (includeTableName) { name = "UnofficialAccountBillingListView."+name;}  return name; }
    
    }
    /// <summary>
    /// With ExplicitColumns, NPoco binds only properties marked with its Column attribute, and the
    /// attribute text rather than the property name is matched against the view, so Account_Number
    /// fills AccountNumber.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.TableOrView("UnofficialAccountBillingListView")]
    [TableName("UnofficialAccountBillingListView"), ExplicitColumns]
    [Serializable]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid? GUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Column("Account_Number")]
        public String AccountNumber {get; set;}
        /// <summary>
        /// AccountType is a non-nullable byte, so a new object reads 0 and cannot show that no
        /// value was set; the status fields below are byte? and start as null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Column("Account_Type")]
        public byte AccountType {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Column("Organization_Name")]
        public String OrganizationName {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]
        [Column("Created_Date")]
        public DateTime? CreatedDate {get; set;}
        /// <summary>
        /// Balances are decimal? so money keeps exact decimal arithmetic, and a null stays distinct
        /// from a zero balance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Statement_Balance")]
        [Column("Statement_Balance")]
        public decimal? StatementBalance {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Previous_Balance")]
        [Column("Previous_Balance")]
        public decimal? PreviousBalance {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Column("Current_Status")]
        public byte? CurrentStatus {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Future_Status")]
        [Column("Future_Status")]
        public byte? FutureStatus {get; set;}
        /// <summary>
        /// FutureDateRequested is nullable alongside FutureStatus; this class does not tie the two
        /// together, so either can be set without the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Future_Date_Requested")]
        [Column("Future_Date_Requested")]
        public DateTime? FutureDateRequested {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("BillingHistoryGUID")]
        [Column("BillingHistoryGUID")]
        public Guid? BillingHistoryGUID {get; set;}
    

        /// <summary>
        /// Shallow copy via MemberwiseClone; with only value-type, nullable and string properties
        /// the clone is independent of the source.
        /// </summary>
        public DTOBasic Copy()
        {return (DTOBasic)this.MemberwiseClone(); }
        
    
    }


	/// <summary>
	/// Empty subclass: everything comes from CommonQuery, with DTOBasic chosen as the row type.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {}
}
