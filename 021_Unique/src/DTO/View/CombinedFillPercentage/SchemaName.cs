/*
 * Supplies the CombinedFillPercentage view's names in two forms. SchemaDef lists the view name and
 * each column name as constants. SchemaName wraps each constant in an Fn method that returns it
 * bare or, when asked, prefixed with the view name and a dot. Every Fn method reads one SchemaDef
 * constant and applies the same optional prefix step. SchemaName holds no fields, so results do
 * not depend on which instance is used.
 */
namespace Unique.DTO.View.CombinedFillPercentage
{
 /*
  * View: CombinedFillPercentage
  */
 
 public class SchemaDef
 {
  /// <summary>
  /// Constants are compiled into callers, so a changed name reaches other assemblies only when they
  /// are rebuilt.
  /// </summary>
  public const string TableOrViewName = "CombinedFillPercentage";
  public const string FdGUID = "GUID";
  public const string FdPrimarySite = "Primary_Site";
  public const string FdConnectionName = "Connection_Name";
  public const string FdConnectionType = "Connection_Type";
  public const string FdStartPathNumber = "Start_Path_Number";
  public const string FdEndPathNumber = "End_Path_Number";
  public const string FdBuildingName = "Building_Name";
  public const string FdBuildingType = "Building_Type";
  public const string FdTerminalName = "Terminal_Name";
  public const string FdTerminalType = "Terminal_Type";
  public const string FdSiteGUID = "SiteGUID";
  public const string FdTerminalGUID = "TerminalGUID";
  public const string FdBuildingGUID = "BuildingGUID";
  public const string FdTotalPaths = "Total_Paths";
  public const string FdTotalWorking = "Total_Working";
  public const string FdTotalBad = "Total_Bad";
  public const string FdTotalInUse = "Total_In_Use";
  public const string FdTotalReserved = "Total_Reserved";
  public const string FdPercentAvailable = "Percent_Available";
 };

public class SchemaName
 {
 /// <summary>
 /// Returns a literal equal to SchemaDef.TableOrViewName rather than reading it; both must be kept
 /// the same.
 /// </summary>
 public string TableOrViewName()
  {
   return "CombinedFillPercentage";
  }

  /// <summary>
  /// FnGUID() returns "GUID" and FnGUID(true) returns "CombinedFillPercentage.GUID"; nothing is
  /// quoted or bracketed.
  /// </summary>
  public string FnGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdGUID;
   // The view prefix is written out as a literal in every Fn method, so renaming the view means
   // editing each of them.
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnPrimarySite(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdPrimarySite;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnConnectionName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdConnectionName;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnConnectionType(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdConnectionType;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// Returns the column text, not the property name: FnStartPathNumber(true) gives
  /// "CombinedFillPercentage.Start_Path_Number".
  /// </summary>
  public string FnStartPathNumber(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdStartPathNumber;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnEndPathNumber(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdEndPathNumber;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnBuildingName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdBuildingName;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnBuildingType(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdBuildingType;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnTerminalName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTerminalName;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnTerminalType(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTerminalType;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// SiteGUID has no underscore, unlike most names here, so FnSiteGUID(true) gives
  /// "CombinedFillPercentage.SiteGUID".
  /// </summary>
  public string FnSiteGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSiteGUID;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnTerminalGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTerminalGUID;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnBuildingGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdBuildingGUID;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// FnTotalPaths(true) gives "CombinedFillPercentage.Total_Paths"; the dot joins view and column
  /// with no spaces.
  /// </summary>
  public string FnTotalPaths(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTotalPaths;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnTotalWorking(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTotalWorking;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnTotalBad(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTotalBad;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// FnTotalInUse returns "Total_In_Use", with an underscore between every word.
  /// </summary>
  public string FnTotalInUse(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTotalInUse;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  public string FnTotalReserved(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTotalReserved;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// Follows the same pattern as the methods above; a constant added to SchemaDef has no Fn method
  /// until one is written in this form.
  /// </summary>
  public string FnPercentAvailable(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdPercentAvailable;
   if(includeTableName)
    fieldName = "CombinedFillPercentage" + "."+ fieldName;

   return fieldName;
  }

 };
}
