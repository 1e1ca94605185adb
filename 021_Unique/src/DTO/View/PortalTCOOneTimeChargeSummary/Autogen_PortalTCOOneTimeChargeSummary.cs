using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO.SchemaHelper;
using Unique.CoreBase.DAOCore;
using Unique.CoreBase.DAOCore.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Common;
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
	/// This view has the same column set as PortalTCORecurChargeSummary. Keep these strings equal
	/// to SchemaName and the Column attributes.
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

/// <summary>
/// Each method returns the bare column name, or the view-prefixed one when includeTableName is
/// true. For example, FnItemCost(true) gives "PortalTCOOneTimeChargeSummary.ItemCost".
/// </summary>
public class SchemaName {
	public string TableOrViewName(){
		return "PortalTCOOneTimeChargeSummary";
	}
	public string FnBilledHistoryGUID(bool includeTableName=false)
	{
		string s = "BilledHistoryGUID";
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
	/// <summary>
	/// Nothing here marks BilledHistoryGUID as a key, and the class does not implement GUIDField.
	/// </summary>
	[Column("BilledHistoryGUID")]
	[ColumnAttribute("BilledHistoryGUID")]
	public Guid BilledHistoryGUID {get;set;}
	[Column("Item")]
	[ColumnAttribute("Item")]
	public string Item {get;set;}
	[Column("ItemCost")]
	[ColumnAttribute("ItemCost")]
	public decimal ItemCost {get;set;}
	/// <summary>
	/// TotalQuantity may be null though ItemCost may not. Under C# lifted operators, 40m * a null
	/// quantity gives null, not 0, so callers must handle that case.
	/// </summary>
	[Column("TotalQuantity")]
	[ColumnAttribute("TotalQuantity")]
	public decimal? TotalQuantity {get;set;}
	[Column("BillingAccountGUID")]
	[ColumnAttribute("BillingAccountGUID")]
	public Guid BillingAccountGUID {get;set;}
	[Column("SubscriberGUID")]
	[ColumnAttribute("SubscriberGUID")]
	public Guid SubscriberGUID {get;set;}
	[Column("Bill_From_Date")]
	[ColumnAttribute("Bill_From_Date")]
	public DateTime BillFromDate {get;set;}
	[Column("Bill_To_Date")]
	[ColumnAttribute("Bill_To_Date")]
	public DateTime BillToDate {get;set;}
	/// <summary>
	/// Shallow copy. The properties are value types and strings, so the clone shares nothing that
	/// changes in place.
	/// </summary>
	public DTOBasic Copy()
	{
		return this.MemberwiseClone() as DTOBasic;
	}
}

/// <summary>
/// Query behaviour is inherited from CommonQuery, tied to this view's DTOBasic.
/// </summary>
public class Query:CommonQuery<DTOBasic> {
}
}
