/*
 * Maps the PortalTCORecurringChargeDetail view. Its rows carry Item, Description, NumberCircuit,
 * Building, ItemCost and OrderNumber, together with BillingAccountGUID, SubscriberGUID and the
 * bill From and To dates. SchemaDef and SchemaName expose the same ten column names, as constants
 * and as prefix-capable methods. DTOBasic maps each property to its column through paired Column
 * attributes, and Query binds CommonQuery to DTOBasic. Only the two date properties differ in
 * spelling from their columns.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
namespace Unique.DTO.View.PortalTCORecurringChargeDetail {
/// <summary>
/// No description for table/view PortalTCORecurringChargeDetail
/// </summary>
public class SchemaDef
{
	/// <summary>
	/// Because these are const, C# bakes their values into every compiled caller, so a changed
	/// column name takes effect in callers only when they are rebuilt.
	/// </summary>
	public const string TableOrViewName="PortalTCORecurringChargeDetail";
	public const string FdItem="Item";
	public const string FdDescription="Description";
	public const string FdNumberCircuit="NumberCircuit";
	public const string FdBuilding="Building";
	public const string FdItemCost="ItemCost";
	public const string FdOrderNumber="OrderNumber";
	public const string FdBillingAccountGUID="BillingAccountGUID";
	public const string FdSubscriberGUID="SubscriberGUID";
	public const string FdBillFromDate="Bill_From_Date";
	public const string FdBillToDate="Bill_To_Date";
}

public class SchemaName {
	public string TableOrViewName(){
		return "PortalTCORecurringChargeDetail";
	}
	public string FnItem(bool includeTableName=false)
	{
		string s = "Item";
		// Passing true prefixes the view name, so FnNumberCircuit(true) gives
		// "PortalTCORecurringChargeDetail.NumberCircuit"; the default false gives "NumberCircuit".
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnDescription(bool includeTableName=false)
	{
		string s = "Description";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnNumberCircuit(bool includeTableName=false)
	{
		string s = "NumberCircuit";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnBuilding(bool includeTableName=false)
	{
		string s = "Building";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnItemCost(bool includeTableName=false)
	{
		string s = "ItemCost";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnOrderNumber(bool includeTableName=false)
	{
		string s = "OrderNumber";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnBillingAccountGUID(bool includeTableName=false)
	{
		string s = "BillingAccountGUID";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnSubscriberGUID(bool includeTableName=false)
	{
		string s = "SubscriberGUID";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnBillFromDate(bool includeTableName=false)
	{
		string s = "Bill_From_Date";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
	public string FnBillToDate(bool includeTableName=false)
	{
		string s = "Bill_To_Date";
		if(includeTableName)
			s = ""+"PortalTCORecurringChargeDetail"+"."+s;
		return s;
	}
}

///<summary>
///No description for table/view PortalTCORecurringChargeDetail([PortalTCORecurringChargeDetail])
///</summary>
[Serializable]
[TableOrView("PortalTCORecurringChargeDetail")]
[TableName("PortalTCORecurringChargeDetail")]
[ExplicitColumns]
public class DTOBasic: IDTOBase {
	/// <summary>
	/// Item, Description, NumberCircuit, Building and OrderNumber are strings and can be null.
	/// ItemCost, the two GUIDs and the dates are non-nullable value types and hold their type
	/// defaults on a new DTOBasic until they are set.
	/// </summary>
	[Unique.Lib.NPoco.Column("Item")]
	[Unique.Utilities.DTO.Reflection.Column("Item")]
	public string Item {get;set;}
	[Unique.Lib.NPoco.Column("Description")]
	[Unique.Utilities.DTO.Reflection.Column("Description")]
	public string Description {get;set;}
	[Unique.Lib.NPoco.Column("NumberCircuit")]
	[Unique.Utilities.DTO.Reflection.Column("NumberCircuit")]
	public string NumberCircuit {get;set;}
	[Unique.Lib.NPoco.Column("Building")]
	[Unique.Utilities.DTO.Reflection.Column("Building")]
	public string Building {get;set;}
	[Unique.Lib.NPoco.Column("ItemCost")]
	[Unique.Utilities.DTO.Reflection.Column("ItemCost")]
	public decimal ItemCost {get;set;}
	[Unique.Lib.NPoco.Column("OrderNumber")]
	[Unique.Utilities.DTO.Reflection.Column("OrderNumber")]
	public string OrderNumber {get;set;}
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
		// MemberwiseClone copies each field shallowly; since the properties are value types or
		// immutable strings, changes to the copy never show through the original.
		return this.MemberwiseClone() as DTOBasic;
	}
}

/// <summary>
/// This class is empty and only fixes CommonQuery's type argument to this view's DTOBasic.
/// </summary>
public class Query:CommonQuery<DTOBasic> {
}
}
