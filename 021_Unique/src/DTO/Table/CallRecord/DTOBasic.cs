/*
 * Maps the CallRecord table to DTOBasic, compares two records with Compare.IsMatch and supplies a
 * query helper through Query. Each property names its column in both a Lib.NPoco and a Reflection
 * Column attribute. Five columns also carry the Reflection NotUpdateable marker. Query pairs
 * DTOBasic with this namespace's SchemaName type when it builds its helper.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CallRecord
{
  /// <summary>
  /// Call Record Table DTO (Data Transfer Object)
  /// </summary>
  [ExplicitColumns]
  [Unique.Utilities.DTO.Reflection.TableOrView("CallRecord")]
  [TableName("CallRecord"), Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Serializable] 
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// The primary key is declared twice: by the class-level Lib.NPoco PrimaryKey("GUID") attribute
    /// and by the Reflection PrimaryKey attribute on this property.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]    
    public  Guid GUID { get; set; }

    /// <summary>
    /// The nullable Guid references, from here through CustomerCodeGUID, default to null on a new
    /// object and compare equal in IsMatch only when both sides are null or hold the same value.
    /// </summary>
    [Unique.Lib.NPoco.Column("BACGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BACGUID")]    
    public  Nullable<Guid> BACGUID { get; set; }

    [Unique.Lib.NPoco.Column("BASGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BASGUID")]    
    public  Nullable<Guid> BASGUID { get; set; }

    [Unique.Lib.NPoco.Column("OrgGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrgGUID")]    
    public  Nullable<Guid> OrgGUID { get; set; }

    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]    
    public  Nullable<Guid> SiteGUID { get; set; }

    [Unique.Lib.NPoco.Column("SwitchGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]    
    public  Nullable<Guid> SwitchGUID { get; set; }

    /// <summary>
    /// A non-nullable DateTime, unlike DateCalled below. A record that was never given a date holds
    /// DateTime.MinValue.
    /// </summary>
    [Unique.Lib.NPoco.Column("Call_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Date")]    
    public  DateTime CallDate { get; set; }

    [Unique.Lib.NPoco.Column("Extension")]
    [Unique.Utilities.DTO.Reflection.Column("Extension")]    
    public  string Extension { get; set; }

    [Unique.Lib.NPoco.Column("Commercial_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Commercial_Number")]    
    public  string CommercialNumber { get; set; }

    [Unique.Lib.NPoco.Column("Call_Type")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Type")]    
    public  string CallType { get; set; }

    [Unique.Lib.NPoco.Column("Auth_Code")]
    [Unique.Utilities.DTO.Reflection.Column("Auth_Code")]    
    public  string AuthCode { get; set; }

    [Unique.Lib.NPoco.Column("Country")]
    [Unique.Utilities.DTO.Reflection.Column("Country")]    
    public  string Country { get; set; }

    [Unique.Lib.NPoco.Column("State")]
    [Unique.Utilities.DTO.Reflection.Column("State")]    
    public  string State { get; set; }

    [Unique.Lib.NPoco.Column("City")]
    [Unique.Utilities.DTO.Reflection.Column("City")]    
    public  string City { get; set; }

    [Unique.Lib.NPoco.Column("Called_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Called_Number")]    
    public  string CalledNumber { get; set; }

    [Unique.Lib.NPoco.Column("Trunk")]
    [Unique.Utilities.DTO.Reflection.Column("Trunk")]    
    public  string Trunk { get; set; }

    /// <summary>
    /// Decimal keeps the exact stored value. In IsMatch, 1.50m and 1.5m compare equal because
    /// decimal equality ignores trailing zeros.
    /// </summary>
    [Unique.Lib.NPoco.Column("Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Cost")]    
    public  Decimal Cost { get; set; }

    /// <summary>
    /// A double. In IsMatch, a NaN Duration makes != return true, so such a record does not match
    /// even its own copy.
    /// </summary>
    [Unique.Lib.NPoco.Column("Duration")]
    [Unique.Utilities.DTO.Reflection.Column("Duration")]    
    public  double Duration { get; set; }

    [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]    
    public  Nullable<Guid> BilledHistoryGUID { get; set; }

    [Unique.Lib.NPoco.Column("Extension_Updated")]
    [Unique.Utilities.DTO.Reflection.Column("Extension_Updated")]    
    public  Nullable<bool> ExtensionUpdated { get; set; }

    [Unique.Lib.NPoco.Column("Foreign_Currency")]
    [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency")]    
    public  Nullable<Decimal> ForeignCurrency { get; set; }

    [Unique.Lib.NPoco.Column("Cell_Phone_Imported")]
    [Unique.Utilities.DTO.Reflection.Column("Cell_Phone_Imported")]    
    public  Nullable<bool> CellPhoneImported { get; set; }

    [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
    [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGUID")]    
    public  Nullable<Guid> VendorMediaImportProjectGUID { get; set; }

    [Unique.Lib.NPoco.Column("VendorMediaImportPrjFileGUID")]
    [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjFileGUID")]    
    public  Nullable<Guid> VendorMediaImportPrjFileGUID { get; set; }

    [Unique.Lib.NPoco.Column("VendorMediaImportPrjGroupGUID")]
    [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjGroupGUID")]    
    public  Nullable<Guid> VendorMediaImportPrjGroupGUID { get; set; }

    /// <summary>
    /// The first of five properties marked NotUpdateable. The Lib.NPoco Column attribute on it is
    /// the same as on other columns, so only code that reads the Reflection marker treats it
    /// differently. IsMatch still compares all five.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.NotUpdateable]
    [Unique.Lib.NPoco.Column("Call_Duration")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Duration")]    
    public  Nullable<int> CallDuration { get; set; }

    [Unique.Utilities.DTO.Reflection.NotUpdateable]
    [Unique.Lib.NPoco.Column("Minutes")]
    [Unique.Utilities.DTO.Reflection.Column("Minutes")]    
    public  string Minutes { get; set; }

    [Unique.Utilities.DTO.Reflection.NotUpdateable]
    [Unique.Lib.NPoco.Column("Year_Month")]
    [Unique.Utilities.DTO.Reflection.Column("Year_Month")]    
    public  string YearMonth { get; set; }

    [Unique.Utilities.DTO.Reflection.NotUpdateable]
    [Unique.Lib.NPoco.Column("IsBilled")]
    [Unique.Utilities.DTO.Reflection.Column("IsBilled")]    
    public  Nullable<bool> IsBilled { get; set; }

    /// <summary>
    /// Nullable, so two records that both lack this value match on it, while CallDate above always
    /// holds some value.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.NotUpdateable]
    [Unique.Lib.NPoco.Column("Date_Called")]
    [Unique.Utilities.DTO.Reflection.Column("Date_Called")]    
    public  Nullable<DateTime> DateCalled { get; set; }

    [Unique.Lib.NPoco.Column("Is_Priced")]
    [Unique.Utilities.DTO.Reflection.Column("Is_Priced")]    
    public  Nullable<bool> IsPriced { get; set; }

    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]    
    public  Nullable<Guid> SubscriberGUID { get; set; }

    [Unique.Lib.NPoco.Column("BillingRunGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]    
    public  Nullable<Guid> BillingRunGUID { get; set; }

    [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]    
    public  Nullable<Guid> CustomerCodeGUID { get; set; }

    /// <summary>
    /// Shallow copy of all 34 members, which are value types, nullable value types or immutable
    /// strings. Changing the copy leaves the source unaffected.
    /// </summary>
    public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
  }
  /// <summary>
  /// Compares two DTOs field by field.
  /// </summary>
  public class Compare
  {
    /// <summary>
    /// Walks every mapped property in declaration order and returns false at the first difference,
    /// including the NotUpdateable ones. It returns true only if all 34 are equal. A null argument
    /// throws a NullReferenceException. A property added to DTOBasic is not compared until it is
    /// added here.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.BACGUID != second.BACGUID) return false;
      if (first.BASGUID != second.BASGUID) return false;
      if (first.OrgGUID != second.OrgGUID) return false;
      if (first.SiteGUID != second.SiteGUID) return false;
      if (first.SwitchGUID != second.SwitchGUID) return false;
      // DateTime == compares ticks only and ignores Kind, so a local and a UTC value with the same
      // ticks count as equal.
      if (first.CallDate != second.CallDate) return false;
      // Strings use ordinal, case-sensitive comparison. Null and "" differ, so trimming or
      // defaulting text on only one side breaks a match.
      if (first.Extension != second.Extension) return false;
      if (first.CommercialNumber != second.CommercialNumber) return false;
      if (first.CallType != second.CallType) return false;
      if (first.AuthCode != second.AuthCode) return false;
      if (first.Country != second.Country) return false;
      if (first.State != second.State) return false;
      if (first.City != second.City) return false;
      if (first.CalledNumber != second.CalledNumber) return false;
      if (first.Trunk != second.Trunk) return false;
      if (first.Cost != second.Cost) return false;
      if (first.Duration != second.Duration) return false;
      if (first.BilledHistoryGUID != second.BilledHistoryGUID) return false;
      if (first.ExtensionUpdated != second.ExtensionUpdated) return false;
      if (first.ForeignCurrency != second.ForeignCurrency) return false;
      if (first.CellPhoneImported != second.CellPhoneImported) return false;
      if (first.VendorMediaImportProjectGUID != second.VendorMediaImportProjectGUID) return false;
      if (first.VendorMediaImportPrjFileGUID != second.VendorMediaImportPrjFileGUID) return false;
      if (first.VendorMediaImportPrjGroupGUID != second.VendorMediaImportPrjGroupGUID) return false;
      // The lifted comparison on int? treats two nulls as equal, and null against 0 as different.
      if (first.CallDuration != second.CallDuration) return false;
      if (first.Minutes != second.Minutes) return false;
      if (first.YearMonth != second.YearMonth) return false;
      if (first.IsBilled != second.IsBilled) return false;
      if (first.DateCalled != second.DateCalled) return false;
      if (first.IsPriced != second.IsPriced) return false;
      if (first.SubscriberGUID != second.SubscriberGUID) return false;
      if (first.BillingRunGUID != second.BillingRunGUID) return false;
      if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
      return true;
    }
  }
  
  #region InstanceQueryHelper
  /// <summary>
  /// Inherits the general table query operations for DTOBasic from CommonTableQuery.
  /// </summary>
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Creates a new InstanceTableQuery on every call. No instance is cached, so helpers are never
    /// shared between callers.
    /// </summary>
    public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
