/*
 * Describes the view DirectoryNumberBySwitchAndSiteCondensed, which has six columns. SchemaDef and
 * SchemaName give the column names, either as constants or from methods that can prefix the view
 * name. DTOBasic maps one row through NPoco and a second Column attribute, and Query fixes it as
 * the row type of CommonQuery. Unlike the other views here, Number_Type is listed before
 * Directory_Number.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.DirectoryNumberBySwitchAndSiteCondensed {
/// <summary>	Schema definition of the view DirectoryNumberBySwitchAndSiteCondensed.
/// 			This is a generated file. Do not modify.
/// 			 </summary>

public class SchemaDef
{
public const string TableOrViewName="DirectoryNumberBySwitchAndSiteCondensed";

public const string FdGUID="GUID";

public const string FdNumberPlanGUID="NumberPlanGUID";

public const string FdNumberType="Number_Type";

public const string FdDirectoryNumber="Directory_Number";

public const string FdSwitchGUID="SwitchGUID";

public const string FdSiteGUID="SiteGUID";


}
public class SchemaName
{
public String TableOrViewName()
{
return "DirectoryNumberBySwitchAndSiteCondensed";
}
public String FnGUID(bool includeTableName=false)
{
var coreValue="GUID";
// FnGUID(true) yields "DirectoryNumberBySwitchAndSiteCondensed.GUID" and FnGUID() yields "GUID".
return includeTableName ? "DirectoryNumberBySwitchAndSiteCondensed."+coreValue:coreValue;
}
public String FnNumberPlanGUID(bool includeTableName=false)
{
var coreValue="NumberPlanGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSiteCondensed."+coreValue:coreValue;
}
public String FnNumberType(bool includeTableName=false)
{
var coreValue="Number_Type";
return includeTableName ? "DirectoryNumberBySwitchAndSiteCondensed."+coreValue:coreValue;
}
public String FnDirectoryNumber(bool includeTableName=false)
{
var coreValue="Directory_Number";
return includeTableName ? "DirectoryNumberBySwitchAndSiteCondensed."+coreValue:coreValue;
}
public String FnSwitchGUID(bool includeTableName=false)
{
var coreValue="SwitchGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSiteCondensed."+coreValue:coreValue;
}
public String FnSiteGUID(bool includeTableName=false)
{
var coreValue="SiteGUID";
return includeTableName ? "DirectoryNumberBySwitchAndSiteCondensed."+coreValue:coreValue;
}
}
/// <summary>
/// ExplicitColumns restricts NPoco to properties carrying its Column attribute, so each new
/// property needs one.
/// </summary>
[Serializable]
[TableOrView("DirectoryNumberBySwitchAndSiteCondensed")]
[Lib.NPoco.TableName("DirectoryNumberBySwitchAndSiteCondensed")]
[Lib.NPoco.ExplicitColumns()]
public class DTOBasic : CoreBase.DTO.IDTOBase,CoreBase.DTO.GUIDField
{

[Column("GUID")]
[Lib.NPoco.Column("GUID")]
public Guid GUID {get;set;}

[Column("NumberPlanGUID")]
[Lib.NPoco.Column("NumberPlanGUID")]
public Guid NumberPlanGUID {get;set;}

/// <summary>
/// A byte, so it covers only values from 0 to 255.
/// </summary>
[Column("Number_Type")]
[Lib.NPoco.Column("Number_Type")]
public byte NumberType {get;set;}

[Column("Directory_Number")]
[Lib.NPoco.Column("Directory_Number")]
public string DirectoryNumber {get;set;}

/// <summary>
/// Nullable, unlike SiteGUID below, so a row may have a site identifier but no switch identifier.
/// </summary>
[Column("SwitchGUID")]
[Lib.NPoco.Column("SwitchGUID")]
public Guid? SwitchGUID {get;set;}

[Column("SiteGUID")]
[Lib.NPoco.Column("SiteGUID")]
public Guid SiteGUID {get;set;}

/// <summary>
/// This is a shallow MemberwiseClone. Every property is a value type or a string, so the two
/// objects can be changed independently.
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
