/*
 * Describes the view DirectoryNumberBySwitch and its eleven columns. SchemaDef gives each column
 * name as a constant, and SchemaName returns the same names from methods that can prefix the view
 * name. DTOBasic holds one row with one property per column, tied to its column by both an NPoco
 * attribute and a second Column attribute, which must name the same column. Query fixes DTOBasic
 * as the row type of CommonQuery and adds no members.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.DirectoryNumberBySwitch {
/// <summary>	Schema definition of the view DirectoryNumberBySwitch.
/// 			This is a generated file. Do not modify.
/// 			 </summary>

public class SchemaDef
{
public const string TableOrViewName="DirectoryNumberBySwitch";

public const string FdGUID="GUID";

public const string FdNumberPlanGUID="NumberPlanGUID";

public const string FdDirectoryNumber="Directory_Number";

public const string FdNumberType="Number_Type";

public const string FdPortNumber="Port_Number";

public const string FdDirectoryLineGUID="DirectoryLineGUID";

public const string FdOriginatingType="Originating_Type";

public const string FdDateLastDeleted="Date_Last_Deleted";

public const string FdMonthsBeforeReuse="Months_Before_Reuse";

public const string FdSwitchGUID="SwitchGUID";

public const string FdStatus="Status";


}
public class SchemaName
{
public String TableOrViewName()
{
return "DirectoryNumberBySwitch";
}
public String FnGUID(bool includeTableName=false)
{
var coreValue="GUID";
// With includeTableName true this returns "DirectoryNumberBySwitch.GUID"; otherwise it returns
// just "GUID".
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnNumberPlanGUID(bool includeTableName=false)
{
var coreValue="NumberPlanGUID";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnDirectoryNumber(bool includeTableName=false)
{
var coreValue="Directory_Number";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnNumberType(bool includeTableName=false)
{
var coreValue="Number_Type";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnPortNumber(bool includeTableName=false)
{
var coreValue="Port_Number";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnDirectoryLineGUID(bool includeTableName=false)
{
var coreValue="DirectoryLineGUID";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnOriginatingType(bool includeTableName=false)
{
var coreValue="Originating_Type";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnDateLastDeleted(bool includeTableName=false)
{
var coreValue="Date_Last_Deleted";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnMonthsBeforeReuse(bool includeTableName=false)
{
var coreValue="Months_Before_Reuse";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnSwitchGUID(bool includeTableName=false)
{
var coreValue="SwitchGUID";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
public String FnStatus(bool includeTableName=false)
{
var coreValue="Status";
return includeTableName ? "DirectoryNumberBySwitch."+coreValue:coreValue;
}
}
/// <summary>
/// ExplicitColumns makes NPoco map only properties that carry its Column attribute. A new property
/// needs both attributes to take part in mapping.
/// </summary>
[Serializable]
[TableOrView("DirectoryNumberBySwitch")]
[Lib.NPoco.TableName("DirectoryNumberBySwitch")]
[Lib.NPoco.ExplicitColumns()]
public class DTOBasic : CoreBase.DTO.IDTOBase,CoreBase.DTO.GUIDField
{

[Column("GUID")]
[Lib.NPoco.Column("GUID")]
public Guid GUID {get;set;}

[Column("NumberPlanGUID")]
[Lib.NPoco.Column("NumberPlanGUID")]
public Guid NumberPlanGUID {get;set;}

[Column("Directory_Number")]
[Lib.NPoco.Column("Directory_Number")]
public string DirectoryNumber {get;set;}

/// <summary>
/// Stored as a byte, so it holds values from 0 to 255.
/// </summary>
[Column("Number_Type")]
[Lib.NPoco.Column("Number_Type")]
public byte NumberType {get;set;}

[Column("Port_Number")]
[Lib.NPoco.Column("Port_Number")]
public string PortNumber {get;set;}

/// <summary>
/// DirectoryLineGUID is nullable, unlike GUID and NumberPlanGUID, so code that reads it must handle
/// a missing value.
/// </summary>
[Column("DirectoryLineGUID")]
[Lib.NPoco.Column("DirectoryLineGUID")]
public Guid? DirectoryLineGUID {get;set;}

[Column("Originating_Type")]
[Lib.NPoco.Column("Originating_Type")]
public int? OriginatingType {get;set;}

[Column("Date_Last_Deleted")]
[Lib.NPoco.Column("Date_Last_Deleted")]
public DateTime? DateLastDeleted {get;set;}

[Column("Months_Before_Reuse")]
[Lib.NPoco.Column("Months_Before_Reuse")]
public int MonthsBeforeReuse {get;set;}

/// <summary>
/// SwitchGUID is nullable, so a row may carry no switch identifier.
/// </summary>
[Column("SwitchGUID")]
[Lib.NPoco.Column("SwitchGUID")]
public Guid? SwitchGUID {get;set;}

[Column("Status")]
[Lib.NPoco.Column("Status")]
public string Status {get;set;}

/// <summary>
/// MemberwiseClone gives a shallow copy. Since every property is a value type or a string, editing
/// the copy leaves the original unchanged.
/// </summary>
public DTOBasic Copy()
{
return (DTOBasic)this.MemberwiseClone();
}
}
/// <summary>
/// Declares no members of its own; it only fixes DTOBasic as the row type of CommonQuery.
/// </summary>
public class Query:CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
{
}
}
