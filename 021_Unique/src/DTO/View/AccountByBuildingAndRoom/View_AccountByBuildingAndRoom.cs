/*
 * Supplies the AccountByBuildingAndRoom view name and its column names as strings, for code that
 * builds queries against that view. SchemaDef holds them as compile-time constants, so they can be
 * used in attribute arguments and switch labels. SchemaName returns the same names from instance
 * methods, which can also qualify a column with the view name. Each literal is written separately
 * in both classes, so renaming a column means editing both.
 */
using System;
using Unique.Utilities.DTO.Reflection; 
using Unique.CoreBase; 
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.AccountByBuildingAndRoom{
  /// <summary>
  /// These are const fields, so their values are copied into every assembly that reads them when it
  /// compiles; a changed value reaches those assemblies only after they are rebuilt.
  /// </summary>
  public class SchemaDef
  {
     public const String TableOrViewName = "AccountByBuildingAndRoom";
     public const String FdGUID = "GUID";
     public const String FdAccountNumber = "Account_Number";
     public const String FdAccountType = "Account_Type";
     public const String FdPrimaryNumber = "Primary_Number";
     public const String FdBuildingGUID = "BuildingGUID";
     public const String FdBuildingName = "Building_Name";
     public const String FdRoom = "Room";
     public const String FdBillingStartDate = "Billing_Start_Date";
     public const String FdBillingEndDate = "Billing_End_Date";
  }
  public class SchemaName
  {
    const String _tableOrViewName = "AccountByBuildingAndRoom";
    public string TableOrViewName(){ return _tableOrViewName;}
    #region TableFieldNames
      /// <summary>
      /// Every Fn method follows one rule: with the default false it returns the bare column name,
      /// and with true it prefixes the view name and a dot, so FnGUID(true) returns
      /// "AccountByBuildingAndRoom.GUID". No brackets or quoting are added.
      /// </summary>
      public string FnGUID(bool includeTableName=false){
        string fn = "GUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnAccountNumber(bool includeTableName=false){
        string fn = "Account_Number";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnAccountType(bool includeTableName=false){
        string fn = "Account_Type";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnPrimaryNumber(bool includeTableName=false){
        string fn = "Primary_Number";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnBuildingGUID(bool includeTableName=false){
        string fn = "BuildingGUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnBuildingName(bool includeTableName=false){
        string fn = "Building_Name";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnRoom(bool includeTableName=false){
        string fn = "Room";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnBillingStartDate(bool includeTableName=false){
        string fn = "Billing_Start_Date";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      /// <summary>
      /// Qualified, this yields "AccountByBuildingAndRoom.Billing_End_Date", which is the form to
      /// use when a join brings in another source with the same column name.
      /// </summary>
      public string FnBillingEndDate(bool includeTableName=false){
        string fn = "Billing_End_Date";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
    #endregion TableFieldName
  }
}
