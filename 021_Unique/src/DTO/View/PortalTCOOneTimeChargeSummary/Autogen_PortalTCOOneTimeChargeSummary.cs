/*
 * Describes one row of the PortalTCOOneTimeChargeSummary view for data access. SchemaDef holds the
 * view and column names as constants, SchemaName returns the same names at run time with an
 * optional view prefix, and DTOBasic carries one row, each property tied to its column by a pair
 * of Column attributes. Query binds the shared CommonQuery base to DTOBasic. SQL written against
 * the view should take names from SchemaDef or SchemaName rather than from property names, because
 * BillFromDate and BillToDate map to columns spelled with underscores.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
namespace Unique.DTO.View.PortalTCOOneTimeChargeSummary {
/// <summary>
/// No description for table/view PortalTCOOneTimeChargeSummary
/// </summary>
public class SchemaDef
{
	/// <summary>
	/// These are const fields, so C# copies their values into calling code at compile time; a
	/// changed value only reaches callers that are rebuilt.
	/// </summary>
	public const string TableOrViewName="PortalTCOOneTimeChargeSummary";
	public const string FdBilledHistoryGUID="BilledHistoryGUID";
	public const string FdItem="Item";
	public const string FdItemCost="ItemCost";
	public const string FdTotalQuantity="TotalQuantity";
	public const string FdBillingAccountGUID="BillingAccountGUID";
	public const string FdSubscriberGUID="SubscriberGUID";
	public const string FdBillFromDate="Bill_From_Date";
	public const string FdBillToDate="Bill_To_Date";
}

public class SchemaName {
	public string TableOrViewName(){
		return "PortalTCOOneTimeChargeSummary";
	}
	public string FnBilledHistoryGUID(bool includeTableName=false)
	{
		string s = "BilledHistoryGUID";
		// The leading empty string has no effect on the result. FnItemCost(true) yields
		// "PortalTCOOneTimeChargeSummary.ItemCost" with no quoting, and the default false yields
		// "ItemCost".
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnItem(bool includeTableName=false)
	{
		string s = "Item";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnItemCost(bool includeTableName=false)
	{
		string s = "ItemCost";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnTotalQuantity(bool includeTableName=false)
	{
		string s = "TotalQuantity";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnBillingAccountGUID(bool includeTableName=false)
	{
		string s = "BillingAccountGUID";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnSubscriberGUID(bool includeTableName=false)
	{
		string s = "SubscriberGUID";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnBillFromDate(bool includeTableName=false)
	{
		string s = "Bill_From_Date";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
	public string FnBillToDate(bool includeTableName=false)
	{
		string s = "Bill_To_Date";
		if(includeTableName)
			s = ""+"PortalTCOOneTimeChargeSummary"+"."+s;
		return s;
	}
}

///<summary>
///No description for table/view PortalTCOOneTimeChargeSummary([PortalTCOOneTimeChargeSummary])
///</summary>
[Serializable]
[TableOrView("PortalTCOOneTimeChargeSummary")]
[TableName("PortalTCOOneTimeChargeSummary")]
[ExplicitColumns]
public class DTOBasic: IDTOBase {
	[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
	[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
	public Guid BilledHistoryGUID {get;set;}
	[Unique.Lib.NPoco.Column("Item")]
	[Unique.Utilities.DTO.Reflection.Column("Item")]
	public string Item {get;set;}
	[Unique.Lib.NPoco.Column("ItemCost")]
	[Unique.Utilities.DTO.Reflection.Column("ItemCost")]
	public decimal ItemCost {get;set;}
	/// <summary>
	/// TotalQuantity is the only nullable value in this row, so readers must allow for null here
	/// but not for ItemCost.
	/// </summary>
	[Unique.Lib.NPoco.Column("TotalQuantity")]
	[Unique.Utilities.DTO.Reflection.Column("TotalQuantity")]
	public decimal? TotalQuantity {get;set;}
	[Unique.Lib.NPoco.Column("BillingAccountGUID")]
	[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
	public Guid BillingAccountGUID {get;set;}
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
		// MemberwiseClone makes a shallow copy, but every property here is a value type or an
		// immutable string, so the copy shares nothing that can be changed through the original.
		return this.MemberwiseClone() as DTOBasic;
	}
}

/// <summary>
/// This class is empty and only fixes the generic argument of CommonQuery to this view's DTOBasic.
/// </summary>
public class Query:CommonQuery<DTOBasic> {
}
}
