/*
 * Gives the CiscoPhoneBookLookup view's names in two forms. SchemaDef holds the raw column names
 * as constants. SchemaName returns each one from an instance method that can prefix it with the
 * view name and a dot, for places where a column must be qualified. Every Fn method takes the same
 * two steps: it reads its SchemaDef constant and then optionally prepends the prefix. SchemaName
 * keeps no state, so any instance gives the same results.
 */
namespace Unique.DTO.View.CiscoPhoneBookLookup
{
 /*
  * View: CiscoPhoneBookLookup
  */
 
 public class SchemaDef
 {
  public const string TableOrViewName = "CiscoPhoneBookLookup";
  public const string FdGUID = "GUID";
  public const string FdSiteGUID = "SiteGUID";
  public const string FdOrganizationGUID = "OrganizationGUID";
  public const string FdDirectoryNumber = "Directory_Number";
  public const string FdPersonnel = "Personnel";
  public const string FdBuildingGUID = "BuildingGUID";
  public const string FdRoom = "Room";
  public const string FdPublishing = "Publishing";
  public const string FdSetMisc1 = "Set_Misc_1";
  public const string FdSetMisc2 = "Set_Misc_2";
  public const string FdSetMisc3 = "Set_Misc_3";
  public const string FdSetMisc4 = "Set_Misc_4";
  public const string FdSetMisc5 = "Set_Misc_5";
 };

public class SchemaName
 {
 /// <summary>
 /// Returns its own literal rather than SchemaDef.TableOrViewName; the two hold the same text and
 /// must be changed together.
 /// </summary>
 public string TableOrViewName()
  {
   return "CiscoPhoneBookLookup";
  }

  /// <summary>
  /// With the default false the bare name comes back, "GUID"; with true the result is
  /// "CiscoPhoneBookLookup.GUID". No brackets or quotes are added around either part.
  /// </summary>
  public string FnGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdGUID;
   // The prefix is a literal in every Fn method, so it stays in step with SchemaDef only because
   // the text matches.
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnSiteGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSiteGUID;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnOrganizationGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdOrganizationGUID;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// The returned text is the column name, not the property name: FnDirectoryNumber(true) gives
  /// "CiscoPhoneBookLookup.Directory_Number".
  /// </summary>
  public string FnDirectoryNumber(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdDirectoryNumber;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnPersonnel(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdPersonnel;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnBuildingGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdBuildingGUID;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnRoom(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdRoom;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnPublishing(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdPublishing;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// FnSetMisc1 through FnSetMisc5 differ only in the constant they read, so FnSetMisc1() gives
  /// "Set_Misc_1".
  /// </summary>
  public string FnSetMisc1(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSetMisc1;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnSetMisc2(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSetMisc2;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnSetMisc3(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSetMisc3;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnSetMisc4(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSetMisc4;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }


  public string FnSetMisc5(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSetMisc5;
   if(includeTableName)
    fieldName = "CiscoPhoneBookLookup" + "."+ fieldName;

   return fieldName;
  }

 };
}
