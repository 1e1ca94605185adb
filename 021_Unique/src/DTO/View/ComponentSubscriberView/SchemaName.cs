/*
 * Holds the ComponentSubscriberView view's names in two forms: SchemaDef as constants, and
 * SchemaName as Fn methods that return a column name bare or prefixed with the view name and a
 * dot. Each Fn method reads one SchemaDef constant and adds nothing except that prefix. SchemaName
 * has no fields, so any instance returns the same text.
 */
namespace Unique.DTO.View.ComponentSubscriberView
{
 /*
  * View: ComponentSubscriberView
  */
 
 public class SchemaDef
 {
  /// <summary>
  /// Callers compile these const values into themselves, so a changed column name needs those
  /// callers rebuilt.
  /// </summary>
  public const string TableOrViewName = "ComponentSubscriberView";
  public const string FdGUID = "GUID";
  public const string FdLastName = "Last_Name";
  public const string FdFirstName = "First_Name";
  public const string FdFullName = "Full_Name";
  public const string FdUserName = "User_Name";
  public const string FdRank = "Rank";
  public const string FdSiteGUID = "SiteGUID";
  public const string FdOrganizationGUID = "OrganizationGUID";
  public const string FdSiteName = "Site_Name";
  public const string FdOrganizationName = "Organization_Name";
  public const string FdEmailAddress = "Email_Address";
  public const string FdContactPhoneNumber = "Contact_Phone_Number";
  public const string FdTelephoneControlOfficerGroup = "Telephone_Control_Officer_Group";
  public const string FdTCOGuid = "TCOGuid";
 };

public class SchemaName
 {
 /// <summary>
 /// Repeats the literal held in SchemaDef.TableOrViewName instead of reading it; the two must
 /// match.
 /// </summary>
 public string TableOrViewName()
  {
   return "ComponentSubscriberView";
  }

  /// <summary>
  /// FnGUID() returns "GUID"; FnGUID(true) returns "ComponentSubscriberView.GUID".
  /// </summary>
  public string FnGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdGUID;
   // The prefix is a literal in each method, not SchemaDef.TableOrViewName, so renaming the view
   // means editing every Fn method.
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// Column names use underscores where property names do not: FnLastName(true) gives
  /// "ComponentSubscriberView.Last_Name".
  /// </summary>
  public string FnLastName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdLastName;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnFirstName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdFirstName;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnFullName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdFullName;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnUserName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdUserName;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnRank(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdRank;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnSiteGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSiteGUID;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnOrganizationGUID(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdOrganizationGUID;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnSiteName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdSiteName;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnOrganizationName(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdOrganizationName;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnEmailAddress(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdEmailAddress;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  public string FnContactPhoneNumber(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdContactPhoneNumber;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// The longest name here: FnTelephoneControlOfficerGroup(true) gives
  /// "ComponentSubscriberView.Telephone_Control_Officer_Group".
  /// </summary>
  public string FnTelephoneControlOfficerGroup(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTelephoneControlOfficerGroup;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }


  /// <summary>
  /// TCOGuid keeps its mixed case in the column name, so the result is "TCOGuid" or
  /// "ComponentSubscriberView.TCOGuid".
  /// </summary>
  public string FnTCOGuid(bool includeTableName = false)
  {
   var fieldName = SchemaDef.FdTCOGuid;
   if(includeTableName)
    fieldName = "ComponentSubscriberView" + "."+ fieldName;

   return fieldName;
  }

 };
}
