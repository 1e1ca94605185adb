/*
 * Describes the AccountByTCOOrgAssoc view. SchemaDef lists its view and column names as constants,
 * and SchemaName returns them through methods that can prefix a column with the view name.
 * DTOBasic maps one view row onto typed properties using those same names, and Query binds
 * CommonQuery to that row type. In this row type the organization columns are non-nullable, while
 * TCOGuid, SubscriberGUID and SiteGUID may be null, which is the reverse of some neighbouring
 * views.
 */
using System;
using Unique.Utilities.DTO.Reflection; 
using Unique.CoreBase; 
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.AccountByTCOOrgAssoc{
  /// <summary>
  /// These values are compile-time constants; assemblies that read them keep the old values until
  /// they are recompiled.
  /// </summary>
  public class SchemaDef
  {
     public const String TableOrViewName = "AccountByTCOOrgAssoc";
     public const String FdGUID = "GUID";
     public const String FdAccountNumber = "Account_Number";
     public const String FdTCOGuid = "TCOGuid";
     public const String FdOrganizationLevel = "Organization_Level";
     public const String FdOrganizationName = "Organization_Name";
     public const String FdOrgGUID = "OrgGUID";
     public const String FdSiteGUID = "SiteGUID";
     public const String FdAccountType = "Account_Type";
     public const String FdMissionFunded = "Mission_Funded";
     public const String FdCategoryGUID = "CategoryGUID";
     public const String FdSubscriber = "Subscriber";
     public const String FdSubscriberGUID = "SubscriberGUID";
     public const String FdSite = "Site";
     public const String FdPrecedence = "Precedence";
  }
  public class SchemaName
  {
    const String _tableOrViewName = "AccountByTCOOrgAssoc";
    public string TableOrViewName(){ return _tableOrViewName;}
    #region TableFieldNames
      /// <summary>
      /// FnGUID() returns "GUID" and FnGUID(true) returns "AccountByTCOOrgAssoc.GUID"; every Fn
      /// method here works the same way.
      /// </summary>
      public string FnGUID(bool includeTableName=false){
        string fn = "GUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnAccountNumber(bool includeTableName=false){
        string fn = "Account_Number";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnTCOGuid(bool includeTableName=false){
        string fn = "TCOGuid";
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
      public string FnSubscriberGUID(bool includeTableName=false){
        string fn = "SubscriberGUID";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      /// <summary>
      /// The qualified form is "AccountByTCOOrgAssoc.Site"; plain concatenation adds no quoting.
      /// </summary>
      public string FnSite(bool includeTableName=false){
        string fn = "Site";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
      public string FnPrecedence(bool includeTableName=false){
        string fn = "Precedence";
        if (includeTableName) fn = _tableOrViewName + "." + fn; 
          return fn;}
    #endregion TableFieldName
  }
  /// <summary>
  /// The class attributes take their view name from SchemaDef.TableOrViewName, and ExplicitColumns
  /// limits NPoco's mapping to properties that carry its Column attribute.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [TableName(SchemaDef.TableOrViewName)]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// Each property has an NPoco Column attribute for database mapping and a reflection Column
    /// attribute for the utilities. The two literals must match each other and SchemaDef.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public Guid GUID{get;set;}
    [Unique.Lib.NPoco.Column("Account_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    public String AccountNumber{get;set;}
    /// <summary>
    /// TCOGuid is Guid? here, while AccountByTCODirectAssoc types it as non-nullable Guid.
    /// </summary>
    [Unique.Lib.NPoco.Column("TCOGuid")]
    [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
    public Guid? TCOGuid{get;set;}
    /// <summary>
    /// OrganizationLevel is a plain byte in this view, not the Byte? used by the other account
    /// views, so it cannot represent null.
    /// </summary>
    [Unique.Lib.NPoco.Column("Organization_Level")]
    [Unique.Utilities.DTO.Reflection.Column("Organization_Level")]
    public Byte OrganizationLevel{get;set;}
    [Unique.Lib.NPoco.Column("Organization_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
    public String OrganizationName{get;set;}
    /// <summary>
    /// OrgGUID is a non-nullable Guid here, unlike the Guid? in the subscriber and
    /// direct-association views.
    /// </summary>
    [Unique.Lib.NPoco.Column("OrgGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
    public Guid OrgGUID{get;set;}
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public Guid? SiteGUID{get;set;}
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
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public Guid? SubscriberGUID{get;set;}
    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public String Site{get;set;}
    [Unique.Lib.NPoco.Column("Precedence")]
    [Unique.Utilities.DTO.Reflection.Column("Precedence")]
    public Int32 Precedence{get;set;}
      /// <summary>
      /// MemberwiseClone copies each property; since all of them are value types or immutable
      /// strings, the clone and the original can be changed independently.
      /// </summary>
      public DTOBasic Copy()
      { return (DTOBasic)MemberwiseClone();}
  }
  /// <summary>
  /// An empty specialization of CommonQuery for this view's DTOBasic rows.
  /// </summary>
  public class Query:CommonQuery<DTOBasic>{}
}
