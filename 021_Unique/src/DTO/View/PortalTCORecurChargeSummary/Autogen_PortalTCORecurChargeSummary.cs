/*
 * Describes the view that every name string here calls PortalTCORecurringChargeSummary. That
 * spelling appears in SchemaDef, in each SchemaName prefix, and in the TableOrView and TableName
 * attributes, so hand-written SQL must use it rather than the shorter form in the namespace.
 * SchemaDef offers the names as compile-time constants, and SchemaName offers them as methods that
 * can add the view prefix. DTOBasic holds one summary row of item, cost, quantity, account,
 * subscriber and bill dates. Query binds CommonQuery to that row type.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
namespace Unique.DTO.View.PortalTCORecurChargeSummary {
/// <summary>
/// No description for table/view PortalTCORecurChargeSummary
/// </summary>
public class SchemaDef
{
	/// <summary>
	/// This constant and SchemaName.TableOrViewName() return the same text. A rename has to change
	/// both, along with the attributes on DTOBasic and every prefix inside SchemaName.
	/// </summary>
	public const string TableOrViewName="PortalTCORecurringChargeSummary";
	public const string FdBilledHistoryGUID="BilledHistoryGUID";
	public const string FdItem="Item";
	public const string FdItemCost="ItemCost";
	public const string FdTotalQuantity="TotalQuantity";
	public const string FdBillingAccountGUID="BillingAccountGUID";
	public const string FdSubscriberGUID="SubscriberGUID";
	public const string FdBillFromDate="Bill_From_Date";
	public const string FdBillToDate="Bill_To_Date";
}

/// <summary>
/// Each method returns the bare column name, or the view-prefixed one with includeTableName true.
/// For example, FnTotalQuantity(true) gives "PortalTCORecurringChargeSummary.TotalQuantity".
/// </summary>
public class SchemaName {
	public string TableOrViewName(){
		return "PortalTCORecurringChargeSummary";
	}
	public string FnBilledHistoryGUID(bool includeTableName=false)
	{
		string s = "BilledHistoryGUID";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnItem(bool includeTableName=false)
	{
		string s = "Item";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnItemCost(bool includeTableName=false)
	{
		string s = "ItemCost";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnTotalQuantity(bool includeTableName=false)
	{
		string s = "TotalQuantity";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnBillingAccountGUID(bool includeTableName=false)
	{
		string s = "BillingAccountGUID";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnSubscriberGUID(bool includeTableName=false)
	{
		string s = "SubscriberGUID";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnBillFromDate(bool includeTableName=false)
	{
		string s = "Bill_From_Date";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
	public string FnBillToDate(bool includeTableName=false)
	{
		string s = "Bill_To_Date";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeSummary"+"."+s;
		return s;
	}
}

///<summary>
///No description for table/view PortalTCORecurChargeSummary([PortalTCORecurChargeSummary])
///</summary>
[Serializable]
[TableOrView("PortalTCORecurringChargeSummary")]
[TableName("PortalTCORecurringChargeSummary")]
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
	/// TotalQuantity is nullable while ItemCost is not, so code reading the quantity must handle a
	/// row that has no value.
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
	/// <summary>
	/// The property names drop the underscores of Bill_From_Date and Bill_To_Date, so filters must
	/// take the column names from SchemaDef or SchemaName.
	/// </summary>
	[Unique.Lib.NPoco.Column("Bill_From_Date")]
	[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
	public DateTime BillFromDate {get;set;}
	[Unique.Lib.NPoco.Column("Bill_To_Date")]
	[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
	public DateTime BillToDate {get;set;}
	public DTOBasic Copy()
	{
		// A shallow clone is enough here, because each property is either a value type or an
		// immutable string.
		return this.MemberwiseClone() as DTOBasic;
	}
}

/// <summary>
/// This class is empty and exists only to give CommonQuery this namespace's DTOBasic as its type
/// argument.
/// </summary>
public class Query:CommonQuery<DTOBasic> {
}
}
