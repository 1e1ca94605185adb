/*
 * Maps the PortalTCOTotalChargeDetail view. Its rows carry a GUID, an account number and three
 * separate totals for one-time, recurring and call charges, along with a subscriber and bill
 * dates. SchemaDef and SchemaName expose the column names, whose underscores differ from the
 * property names, for example Total_OneTime_Charge and TotalOneTimeCharge. DTOBasic holds one row
 * and also lists GUIDField among its interfaces. Query binds CommonQuery to DTOBasic.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
namespace Unique.DTO.View.PortalTCOTotalChargeDetail {
/// <summary>
/// No description for table/view PortalTCOTotalChargeDetail
/// </summary>
public class SchemaDef
{
	/// <summary>
	/// These const values are inlined into callers at compile time, so editing one requires
	/// recompiling the code that uses it.
	/// </summary>
	public const string TableOrViewName="PortalTCOTotalChargeDetail";
	public const string FdGUID="GUID";
	public const string FdAccountNumber="Account_Number";
	public const string FdTotalOneTimeCharge="Total_OneTime_Charge";
	public const string FdTotalRecurringCharge="Total_Recurring_Charge";
	public const string FdTotalCallCharge="Total_Call_Charge";
	public const string FdSubscriberGUID="SubscriberGUID";
	public const string FdBillFromDate="Bill_From_Date";
	public const string FdBillToDate="Bill_To_Date";
}

public class SchemaName {
	public string TableOrViewName(){
		return "PortalTCOTotalChargeDetail";
	}
	public string FnGUID(bool includeTableName=false)
	{
		string s = "GUID";
		// FnTotalCallCharge(true) returns "PortalTCOTotalChargeDetail.Total_Call_Charge" and
		// FnTotalCallCharge() returns "Total_Call_Charge"; other methods follow the same pattern
		// with their own column.
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnAccountNumber(bool includeTableName=false)
	{
		string s = "Account_Number";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnTotalOneTimeCharge(bool includeTableName=false)
	{
		string s = "Total_OneTime_Charge";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnTotalRecurringCharge(bool includeTableName=false)
	{
		string s = "Total_Recurring_Charge";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnTotalCallCharge(bool includeTableName=false)
	{
		string s = "Total_Call_Charge";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnSubscriberGUID(bool includeTableName=false)
	{
		string s = "SubscriberGUID";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnBillFromDate(bool includeTableName=false)
	{
		string s = "Bill_From_Date";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
	public string FnBillToDate(bool includeTableName=false)
	{
		string s = "Bill_To_Date";
		if(includeTableName)
			s = ""+"PortalTCOTotalChargeDetail"+"."+s;
		return s;
	}
}

///<summary>
///No description for table/view PortalTCOTotalChargeDetail([PortalTCOTotalChargeDetail])
///</summary>
[Serializable]
[TableOrView("PortalTCOTotalChargeDetail")]
[TableName("PortalTCOTotalChargeDetail")]
[ExplicitColumns]
public class DTOBasic: IDTOBase,GUIDField {
	/// <summary>
	/// Unlike the other TCO charge views in this document, this row has its own GUID column, and
	/// DTOBasic declares GUIDField alongside IDTOBase.
	/// </summary>
	[Unique.Lib.NPoco.Column("GUID")]
	[Unique.Utilities.DTO.Reflection.Column("GUID")]
	public Guid GUID {get;set;}
	[Unique.Lib.NPoco.Column("Account_Number")]
	[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
	public string AccountNumber {get;set;}
	/// <summary>
	/// The three totals are held as separate non-nullable decimals, and this class neither stores
	/// nor computes a combined figure.
	/// </summary>
	[Unique.Lib.NPoco.Column("Total_OneTime_Charge")]
	[Unique.Utilities.DTO.Reflection.Column("Total_OneTime_Charge")]
	public decimal TotalOneTimeCharge {get;set;}
	[Unique.Lib.NPoco.Column("Total_Recurring_Charge")]
	[Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charge")]
	public decimal TotalRecurringCharge {get;set;}
	[Unique.Lib.NPoco.Column("Total_Call_Charge")]
	[Unique.Utilities.DTO.Reflection.Column("Total_Call_Charge")]
	public decimal TotalCallCharge {get;set;}
	[Unique.Lib.NPoco.Column("SubscriberGUID")]
	[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
	public Guid SubscriberGUID {get;set;}
	[Unique.Lib.NPoco.Column("Bill_From_Date")]
	[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
	public DateTime BillFromDate {get;set;}
	[Unique.Lib.NPoco.Column("Bill_To_Date")]
	[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
	public DateTime BillToDate {get;set;}
	public DTOBasic Copy()
	{
		// A shallow clone fully separates the copy, because every property is a value type or a
		// string.
		return this.MemberwiseClone() as DTOBasic;
	}
}

/// <summary>
/// This class is empty and only supplies DTOBasic as CommonQuery's type argument.
/// </summary>
public class Query:CommonQuery<DTOBasic> {
}
}
