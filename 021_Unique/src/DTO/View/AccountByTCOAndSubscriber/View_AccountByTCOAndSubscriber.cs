/*
 * Describes the AccountByTCOAndSubscriber view in three forms. SchemaDef gives its view and column
 * names as constants, and SchemaName returns the same names through methods that can qualify a
 * column with the view name. DTOBasic is a row class whose properties map to those columns through
 * attributes, and Query specializes CommonQuery for DTOBasic rows. The column literals are written
 * out separately in SchemaDef, in SchemaName and on DTOBasic's attributes, so a rename must touch
 * all three.
 */
using System;
using Unique.Utilities.DTO.Reflection; 
using Unique.CoreBase; 
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.AccountByTCOAndSubscriber{
  /// <summary>
  /// TableOrViewName is also the argument of the class attributes on DTOBasic, which is allowed
  /// only because it is a compile-time constant.
  /// </summary>
  public class SchemaDef
  {
     public const String TableOrViewName = "AccountByTCOAndSubscriber";
     public const String FdGUID = "GUID";
     public const String FdAccountNumber = "Account_Number";
     public const String FdSubscriberGUID = "SubscriberGUID";
     public const String FdOrganizationLevel = "Organization_Level";
     public const String FdOrganizationName = "Organization_Name";
     public const String FdSite = "Site";
     public const String FdOrgGUID = "OrgGUID";
     public const String FdSiteGUID = "SiteGUID";
     public const String FdAccountType = "Account_Type";
     public const String FdMissionFunded = "Mission_Funded";
     public const String FdCategoryGUID = "CategoryGUID";
     public const String FdSubscriber = "Subscriber";
     public const String FdTCOGuid = "TCOGuid";
     public const String FdPrecedence = "Precedence";
  }
  public class SchemaName
  {
    const String _tableOrViewName = "AccountByTCOAndSubscriber";
    public string TableOrViewName(){ return _tableOrViewName;}
    #region TableFieldNames
      /// <summary>
      /// With includeTableName true the result is "AccountByTCOAndSubscriber.GUID"; with the
      /// default it is just "GUID". Every Fn method below applies the same rule to its own column.
      /// </summary>
      public string FnGUID(bool includeTableName=false){
        string fn = "GUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnAccountNumber(bool includeTableName=false){
        string fn = "Account_Number";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnSubscriberGUID(bool includeTableName=false){
        string fn = "SubscriberGUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnOrganizationLevel(bool includeTableName=false){
        string fn = "Organization_Level";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnOrganizationName(bool includeTableName=false){
        string fn = "Organization_Name";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnSite(bool includeTableName=false){
        string fn = "Site";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnOrgGUID(bool includeTableName=false){
        string fn = "OrgGUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnSiteGUID(bool includeTableName=false){
        string fn = "SiteGUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnAccountType(bool includeTableName=false){
        string fn = "Account_Type";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnMissionFunded(bool includeTableName=false){
        string fn = "Mission_Funded";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnCategoryGUID(bool includeTableName=false){
        string fn = "CategoryGUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnSubscriber(bool includeTableName=false){
        string fn = "Subscriber";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnTCOGuid(bool includeTableName=false){
        string fn = "TCOGuid";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnPrecedence(bool includeTableName=false){
        string fn = "Precedence";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
    #endregion TableFieldName
  }
  /// <summary>
  /// Both class-level name attributes take SchemaDef.TableOrViewName, so the mapped view name
  /// follows that one constant. ExplicitColumns makes NPoco map only properties that carry its
  /// Column attribute, so a new property without one is ignored by NPoco.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [TableName(SchemaDef.TableOrViewName)]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// Each property carries two Column attributes, one for NPoco and one for the reflection
    /// utilities. Both must name the same column, and that name must match the SchemaDef and
    /// SchemaName entries.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public Guid GUID{get;set;}
    [Unique.Lib.NPoco.Column("Account_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    public String AccountNumber{get;set;}
    /// <summary>
    /// In this row type SubscriberGUID and SiteGUID are non-nullable Guid, while OrgGUID,
    /// CategoryGUID and TCOGuid are Guid?. Code shared with the other account views must not assume
    /// the same nullability for a column of the same name.
    /// </summary>
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public Guid SubscriberGUID{get;set;}
    /// <summary>
    /// A nullable byte, so the property holds 0 to 255 or null.
    /// </summary>
    [Unique.Lib.NPoco.Column("Organization_Level")]
    [Unique.Utilities.DTO.Reflection.Column("Organization_Level")]
    public Byte? OrganizationLevel{get;set;}
    [Unique.Lib.NPoco.Column("Organization_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
    public String OrganizationName{get;set;}
    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public String Site{get;set;}
    [Unique.Lib.NPoco.Column("OrgGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
    public Guid? OrgGUID{get;set;}
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public Guid SiteGUID{get;set;}
    [Unique.Lib.NPoco.Column("Account_Type")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
    public Byte AccountType{get;set;}
    [Unique.Lib.NPoco.Column("Mission_Funded")]
    [Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
    public Boolean MissionFunded{get;set;}
    [Unique.Lib.NPoco.Column("CategoryGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CategoryGUID")]
    public Guid? CategoryGUID{get;set;}
    [Unique.Lib.NPoco.Column("Subscriber")]
    [Unique.Utilities.DTO.Reflection.Column("Subscriber")]
    public String Subscriber{get;set;}
    [Unique.Lib.NPoco.Column("TCOGuid")]
    [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
    public Guid? TCOGuid{get;set;}
    [Unique.Lib.NPoco.Column("Precedence")]
    [Unique.Utilities.DTO.Reflection.Column("Precedence")]
    public Int32 Precedence{get;set;}
      /// <summary>
      /// MemberwiseClone makes a shallow copy. Every property here is a value type or an immutable
      /// string, so setting a property on the copy leaves the original unchanged.
      /// </summary>
      public DTOBasic Copy()
      { return (DTOBasic)MemberwiseClone();}
  }
  /// <summary>
  /// An empty subclass that fixes CommonQuery's type argument to this view's DTOBasic, giving
  /// callers a separate named query type for this view.
  /// </summary>
  public class Query:CommonQuery<DTOBasic>{}
}
