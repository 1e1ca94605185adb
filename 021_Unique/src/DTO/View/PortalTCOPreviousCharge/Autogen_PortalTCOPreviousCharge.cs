/*
 * Maps the three-column PortalTCOPreviousCharge view. SchemaDef and SchemaName give the view and
 * column names as constants and as methods. DTOBasic holds one row: SubscriberGUID, BillFromDate
 * and a non-nullable decimal TotalCharges. Query ties the common query base to that row type.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
namespace Unique.DTO.View.PortalTCOPreviousCharge {
/// <summary>
/// No description for table/view PortalTCOPreviousCharge
/// </summary>
public class SchemaDef
{
	public const string TableOrViewName="PortalTCOPreviousCharge";
	public const string FdSubscriberGUID="SubscriberGUID";
	public const string FdBillFromDate="Bill_From_Date";
	public const string FdTotalCharges="TotalCharges";
}

public class SchemaName {
	public string TableOrViewName(){
		return "PortalTCOPreviousCharge";
	}
	public string FnSubscriberGUID(bool includeTableName=false)
	{
		string s = "SubscriberGUID";
		// When includeTableName is true, the view name and a dot are added, as in
		// "PortalTCOPreviousCharge.Bill_From_Date"; when it is false, the bare column name is
		// returned.
		if(includeTableName)
			s = ""+"PortalTCOPreviousCharge"+"."+s;
		return s;
	}
	public string FnBillFromDate(bool includeTableName=false)
	{
		string s = "Bill_From_Date";
		if(includeTableName)
			s = ""+"PortalTCOPreviousCharge"+"."+s;
		return s;
	}
	public string FnTotalCharges(bool includeTableName=false)
	{
		string s = "TotalCharges";
		if(includeTableName)
			s = ""+"PortalTCOPreviousCharge"+"."+s;
		return s;
	}
}

///<summary>
///No description for table/view PortalTCOPreviousCharge([PortalTCOPreviousCharge])
///</summary>
[Serializable]
[TableOrView("PortalTCOPreviousCharge")]
[TableName("PortalTCOPreviousCharge")]
[ExplicitColumns]
public class DTOBasic: IDTOBase {
	[Unique.Lib.NPoco.Column("SubscriberGUID")]
	[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
	public Guid SubscriberGUID {get;set;}
	/// <summary>
	/// The property name drops the underscores of its column, so SQL text must use Bill_From_Date.
	/// </summary>
	[Unique.Lib.NPoco.Column("Bill_From_Date")]
	[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
	public DateTime BillFromDate {get;set;}
	[Unique.Lib.NPoco.Column("TotalCharges")]
	[Unique.Utilities.DTO.Reflection.Column("TotalCharges")]
	public decimal TotalCharges {get;set;}
	public DTOBasic Copy()
	{
		// A shallow clone gives a fully independent copy here, because all three properties are
		// value types.
		return this.MemberwiseClone() as DTOBasic;
	}
}

public class Query:CommonQuery<DTOBasic> {
}
}
