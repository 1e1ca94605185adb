/*
 * Describes the view DirectoryNumberBySwitchAndSite and its twelve columns. SchemaDef holds the
 * column names as constants, and SchemaName returns them from methods that can prefix the view
 * name. DTOBasic holds one row, and each property is tied to its column by an NPoco attribute and
 * a second Column attribute. Query fixes DTOBasic as the row type of CommonQuery. Each column name
 * is repeated as a separate literal in all four places, so a rename must be made consistently
 * across them.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.DirectoryNumberBySwitchAndSite {
/// <summary>	Schema definition of the view DirectoryNumberBySwitchAndSite.
/// 			This is a generated file. Do not modify.
/// 			 </summary>

public class SchemaDef
{
public const string TableOrViewName="DirectoryNumberBySwitchAndSite";

public const string FdGUID="GUID";

public const string FdNumberPlanGUID="NumberPlanGUID";

public const string FdDirectoryNumber="Directory_Number";

public const string FdNumberType="Number_Type";

public const string FdPortNumber="Port_Number";

public const string FdSwitchGUID="SwitchGUID";

public const string FdDirectoryLineGUID="DirectoryLineGUID";

public const string FdOriginatingType="Originating_Type";

public const string FdStatus="Status";

public const string FdSiteGUID="SiteGUID";

public const string FdDateLastDeleted="Date_Last_Deleted";

public const string FdMonthsBeforeReuse="Months_Before_Reuse";


}
public class SchemaName
{
public String TableOrViewName()
{
return "DirectoryNumberBySwitchAndSite";
}
public String FnGUID(bool includeTableName=false)
{
var coreValue="GUID";
// FnGUID(true) returns "DirectoryNumberBySwitchAndSite.GUID" and FnGUID(false) returns "GUID". The
// result is a raw name with no quoting.
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnNumberPlanGUID(bool includeTableName=false)
{
var coreValue="NumberPlanGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnDirectoryNumber(bool includeTableName=false)
{
var coreValue="Directory_Number";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnNumberType(bool includeTableName=false)
{
var coreValue="Number_Type";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnPortNumber(bool includeTableName=false)
{
var coreValue="Port_Number";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnSwitchGUID(bool includeTableName=false)
{
var coreValue="SwitchGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnDirectoryLineGUID(bool includeTableName=false)
{
var coreValue="DirectoryLineGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnOriginatingType(bool includeTableName=false)
{
var coreValue="Originating_Type";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnStatus(bool includeTableName=false)
{
var coreValue="Status";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnSiteGUID(bool includeTableName=false)
{
var coreValue="SiteGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnDateLastDeleted(bool includeTableName=false)
{
var coreValue="Date_Last_Deleted";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
public String FnMonthsBeforeReuse(bool includeTableName=false)
{
var coreValue="Months_Before_Reuse";
return includeTableName ? "DirectoryNumberBySwitchAndSite."+coreValue:coreValue;
}
}
/// <summary>
/// ExplicitColumns tells NPoco to map only properties marked with its Column attribute, so an
/// unmarked property is skipped by NPoco.
/// </summary>
[Serializable]
[TableOrView("DirectoryNumberBySwitchAndSite")]
[Lib.NPoco.TableName("DirectoryNumberBySwitchAndSite")]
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
/// Number_Type is a byte, which limits it to values from 0 to 255.
/// </summary>
[Column("Number_Type")]
[Lib.NPoco.Column("Number_Type")]
public byte NumberType {get;set;}

[Column("Port_Number")]
[Lib.NPoco.Column("Port_Number")]
public string PortNumber {get;set;}

/// <summary>
/// SwitchGUID is nullable, but SiteGUID further down is not, so a row always has a site identifier
/// and may lack a switch.
/// </summary>
[Column("SwitchGUID")]
[Lib.NPoco.Column("SwitchGUID")]
public Guid? SwitchGUID {get;set;}

[Column("DirectoryLineGUID")]
[Lib.NPoco.Column("DirectoryLineGUID")]
public Guid? DirectoryLineGUID {get;set;}

/// <summary>
/// Nullable int, so an unset type reads as null rather than 0.
/// </summary>
[Column("Originating_Type")]
[Lib.NPoco.Column("Originating_Type")]
public int? OriginatingType {get;set;}

[Column("Status")]
[Lib.NPoco.Column("Status")]
public string Status {get;set;}

[Column("SiteGUID")]
[Lib.NPoco.Column("SiteGUID")]
public Guid SiteGUID {get;set;}

[Column("Date_Last_Deleted")]
[Lib.NPoco.Column("Date_Last_Deleted")]
public DateTime? DateLastDeleted {get;set;}

/// <summary>
/// A plain int, so it cannot be null and defaults to 0 on a new instance.
/// </summary>
[Column("Months_Before_Reuse")]
[Lib.NPoco.Column("Months_Before_Reuse")]
public int MonthsBeforeReuse {get;set;}

/// <summary>
/// This is a shallow MemberwiseClone. All properties here are value types or strings, so no
/// changeable object is shared between the copy and the original.
/// </summary>
public DTOBasic Copy()
{
return (DTOBasic)this.MemberwiseClone();
}
}
/// <summary>
/// Adds no members; it only supplies DTOBasic as the row type for CommonQuery.
/// </summary>
public class Query:CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
{
}
}
