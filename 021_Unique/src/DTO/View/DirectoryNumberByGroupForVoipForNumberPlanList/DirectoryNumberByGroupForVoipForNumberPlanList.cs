/*
 * Describes the view DirectoryNumberByGroupForVoipForNumberPlanList and its eight columns for data
 * access. SchemaDef gives the column names as constants, and SchemaName returns the same names
 * from methods that can prefix the view name. DTOBasic holds one row, and each property is tied to
 * its column by an NPoco attribute and by a second Column attribute. Query fixes DTOBasic as the
 * row type of CommonQuery and adds nothing of its own. Every column string is written out
 * separately in each of these places, so a rename must be made in all of them.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.DirectoryNumberByGroupForVoipForNumberPlanList {
/// <summary>	Schema definition of the view DirectoryNumberByGroupForVoipForNumberPlanList.
/// 			This is a generated file. Do not modify.
/// 			 </summary>

public class SchemaDef
{
public const string TableOrViewName="DirectoryNumberByGroupForVoipForNumberPlanList";

public const string FdGUID="GUID";

public const string FdStatus="Status";

public const string FdDirectoryNumber="Directory_Number";

public const string FdNumberType="Number_Type";

public const string FdPortNumber="Port_Number";

public const string FdAssignedSwitch="Assigned_Switch";

public const string FdDateLastDeleted="Date_Last_Deleted";

public const string FdMonthsBeforeReuse="Months_Before_Reuse";


}
public class SchemaName
{
public String TableOrViewName()
{
return "DirectoryNumberByGroupForVoipForNumberPlanList";
}
public String FnGUID(bool includeTableName=false)
{
var coreValue="GUID";
// For example, FnGUID(true) returns "DirectoryNumberByGroupForVoipForNumberPlanList.GUID", while
// FnGUID() returns only "GUID".
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnStatus(bool includeTableName=false)
{
var coreValue="Status";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnDirectoryNumber(bool includeTableName=false)
{
var coreValue="Directory_Number";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnNumberType(bool includeTableName=false)
{
var coreValue="Number_Type";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnPortNumber(bool includeTableName=false)
{
var coreValue="Port_Number";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnAssignedSwitch(bool includeTableName=false)
{
var coreValue="Assigned_Switch";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnDateLastDeleted(bool includeTableName=false)
{
var coreValue="Date_Last_Deleted";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
public String FnMonthsBeforeReuse(bool includeTableName=false)
{
var coreValue="Months_Before_Reuse";
return includeTableName ? "DirectoryNumberByGroupForVoipForNumberPlanList."+coreValue:coreValue;
}
}
/// <summary>
/// Because of ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a
/// property added without one is left out of NPoco reads and writes.
/// </summary>
[Serializable]
[TableOrView("DirectoryNumberByGroupForVoipForNumberPlanList")]
[Lib.NPoco.TableName("DirectoryNumberByGroupForVoipForNumberPlanList")]
[Lib.NPoco.ExplicitColumns()]
public class DTOBasic : CoreBase.DTO.IDTOBase,CoreBase.DTO.GUIDField
{

[Column("GUID")]
[Lib.NPoco.Column("GUID")]
public Guid GUID {get;set;}

[Column("Status")]
[Lib.NPoco.Column("Status")]
public string Status {get;set;}

[Column("Directory_Number")]
[Lib.NPoco.Column("Directory_Number")]
public string DirectoryNumber {get;set;}

/// <summary>
/// Number_Type is held in a byte, so its values fit the range 0 to 255.
/// </summary>
[Column("Number_Type")]
[Lib.NPoco.Column("Number_Type")]
public byte NumberType {get;set;}

[Column("Port_Number")]
[Lib.NPoco.Column("Port_Number")]
public string PortNumber {get;set;}

[Column("Assigned_Switch")]
[Lib.NPoco.Column("Assigned_Switch")]
public string AssignedSwitch {get;set;}

/// <summary>
/// Only this property is nullable; MonthsBeforeReuse below is a plain int and is 0 on a new
/// instance.
/// </summary>
[Column("Date_Last_Deleted")]
[Lib.NPoco.Column("Date_Last_Deleted")]
public DateTime? DateLastDeleted {get;set;}

[Column("Months_Before_Reuse")]
[Lib.NPoco.Column("Months_Before_Reuse")]
public int MonthsBeforeReuse {get;set;}

/// <summary>
/// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable string, so
/// the copy shares no changeable state with the original.
/// </summary>
public DTOBasic Copy()
{
return (DTOBasic)this.MemberwiseClone();
}
}
public class Query:CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
{
}
}
