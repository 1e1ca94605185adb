/*
 * Gives the six column names of the view DirectoryNumberAvailable in two forms: as constants in
 * SchemaDef and as methods in SchemaName that can prefix the view name. Each class holds its own
 * copy of every literal, so a renamed column must be changed in both.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.DirectoryNumberAvailable {
/// <summary>	Schema definition of the view DirectoryNumberAvailable.
/// 			This is a generated file. Do not modify.
/// 			 </summary>

public class SchemaDef
{
/// <summary>
/// These are const values, so the compiler copies them into calling code, and callers must be
/// rebuilt before they see a changed value.
/// </summary>
public const string TableOrViewName="DirectoryNumberAvailable";

public const string FdGUID="GUID";

public const string FdNumberPlanGUID="NumberPlanGUID";

public const string FdDirectoryNumber="Directory_Number";

public const string FdNumberType="Number_Type";

public const string FdSwitchGUID="SwitchGUID";

public const string FdDateLastDeleted="Date_Last_Deleted";


}
public class SchemaName
{
public String TableOrViewName()
{
return "DirectoryNumberAvailable";
}
public String FnGUID(bool includeTableName=false)
{
var coreValue="GUID";
// FnGUID(true) returns "DirectoryNumberAvailable.GUID" and FnGUID() returns "GUID". The two parts
// are joined with a plain dot, with no quoting or brackets.
return includeTableName ? "DirectoryNumberAvailable."+coreValue:coreValue;
}
public String FnNumberPlanGUID(bool includeTableName=false)
{
var coreValue="NumberPlanGUID";
return includeTableName ? "DirectoryNumberAvailable."+coreValue:coreValue;
}
public String FnDirectoryNumber(bool includeTableName=false)
{
var coreValue="Directory_Number";
return includeTableName ? "DirectoryNumberAvailable."+coreValue:coreValue;
}
public String FnNumberType(bool includeTableName=false)
{
var coreValue="Number_Type";
return includeTableName ? "DirectoryNumberAvailable."+coreValue:coreValue;
}
public String FnSwitchGUID(bool includeTableName=false)
{
var coreValue="SwitchGUID";
return includeTableName ? "DirectoryNumberAvailable."+coreValue:coreValue;
}
public String FnDateLastDeleted(bool includeTableName=false)
{
var coreValue="Date_Last_Deleted";
return includeTableName ? "DirectoryNumberAvailable."+coreValue:coreValue;
}
}
}
