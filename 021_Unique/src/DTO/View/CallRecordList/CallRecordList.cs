/*
 * Maps one row of the CallRecordList view onto DTOBasic, a class of plain properties, and declares
 * Query as a CommonQuery over that type for building conditions against the view. The class
 * attributes name the view, and each property carries a pair of Column attributes, one from
 * Unique.Lib.NPoco and one from Unique.Utilities.DTO.Reflection, that bind it to a view column by
 * an exact name string. No property holds logic, so values move in and out through these mappings
 * and through Copy, which duplicates a row object.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.CallRecordList
{
  /// <summary>
  /// DTOBasic for CallRecordList
  /// </summary>
  [TableOrView("CallRecordList")]
  [TableName("CallRecordList")]
  [ExplicitColumns]
  [Serializable()]
  public partial class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// GUID is a non-nullable Guid while every other identifier here is Guid?, so it always holds
    /// some value, even on an instance that no row has filled.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; } //GUID

    /// <summary>
    /// Both Column attributes on a property carry the same string; when a view column is renamed,
    /// change both strings together so the two mapping layers keep agreeing.
    /// </summary>
    [Unique.Lib.NPoco.Column("BACGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BACGUID")]
    public System.Guid? BACGUID { get; set; } //BACGUID

    /// <summary>
    /// The column text Account_Number differs from the property name AccountNumber; the column is
    /// found through the attribute string, not through the property name.
    /// </summary>
    [Unique.Lib.NPoco.Column("Account_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    public string AccountNumber { get; set; } //Account_Number

    [Unique.Lib.NPoco.Column("Subscriber")]
    [Unique.Utilities.DTO.Reflection.Column("Subscriber")]
    public string Subscriber { get; set; } //Subscriber

    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; } //SubscriberGUID

    [Unique.Lib.NPoco.Column("OrgGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
    public System.Guid? OrgGUID { get; set; } //OrgGUID

    [Unique.Lib.NPoco.Column("Organization")]
    [Unique.Utilities.DTO.Reflection.Column("Organization")]
    public string Organization { get; set; } //Organization

    /// <summary>
    /// OrgCode, Organization and OrganizationPath are separate columns; nothing in this class
    /// derives one from another.
    /// </summary>
    [Unique.Lib.NPoco.Column("Org_Code")]
    [Unique.Utilities.DTO.Reflection.Column("Org_Code")]
    public string OrgCode { get; set; } //Org_Code

    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; } //SiteGUID

    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public string Site { get; set; } //Site

    [Unique.Lib.NPoco.Column("Site_Code")]
    [Unique.Utilities.DTO.Reflection.Column("Site_Code")]
    public string SiteCode { get; set; } //Site_Code

    [Unique.Lib.NPoco.Column("SwitchGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
    public System.Guid? SwitchGUID { get; set; } //SwitchGUID

    /// <summary>
    /// CallDate, CallTime and DateCalled are three separate nullable DateTime columns, and this
    /// class does not combine or check them against each other.
    /// </summary>
    [Unique.Lib.NPoco.Column("Call_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Date")]
    public System.DateTime? CallDate { get; set; } //Call_Date

    [Unique.Lib.NPoco.Column("Call_Time")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Time")]
    public System.DateTime? CallTime { get; set; } //Call_Time

    [Unique.Lib.NPoco.Column("Extension")]
    [Unique.Utilities.DTO.Reflection.Column("Extension")]
    public string Extension { get; set; } //Extension

    [Unique.Lib.NPoco.Column("Commercial_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Commercial_Number")]
    public string CommercialNumber { get; set; } //Commercial_Number

    [Unique.Lib.NPoco.Column("Call_Type")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Type")]
    public string CallType { get; set; } //Call_Type

    [Unique.Lib.NPoco.Column("Auth_Code")]
    [Unique.Utilities.DTO.Reflection.Column("Auth_Code")]
    public string AuthCode { get; set; } //Auth_Code

    [Unique.Lib.NPoco.Column("Country")]
    [Unique.Utilities.DTO.Reflection.Column("Country")]
    public string Country { get; set; } //Country

    [Unique.Lib.NPoco.Column("State")]
    [Unique.Utilities.DTO.Reflection.Column("State")]
    public string State { get; set; } //State

    [Unique.Lib.NPoco.Column("City")]
    [Unique.Utilities.DTO.Reflection.Column("City")]
    public string City { get; set; } //City

    [Unique.Lib.NPoco.Column("Called_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Called_Number")]
    public string CalledNumber { get; set; } //Called_Number

    [Unique.Lib.NPoco.Column("Switch")]
    [Unique.Utilities.DTO.Reflection.Column("Switch")]
    public string Switch { get; set; } //Switch

    [Unique.Lib.NPoco.Column("Trunk")]
    [Unique.Utilities.DTO.Reflection.Column("Trunk")]
    public string Trunk { get; set; } //Trunk

    /// <summary>
    /// Cost, MissionFundedCost and ForeignCurrency are independent nullable decimals; this class
    /// enforces no sum or ratio among them, and any of them may be null.
    /// </summary>
    [Unique.Lib.NPoco.Column("Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Cost")]
    public decimal? Cost { get; set; } //Cost

    [Unique.Lib.NPoco.Column("Mission_Funded_Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Cost")]
    public decimal? MissionFundedCost { get; set; } //Mission_Funded_Cost

    [Unique.Lib.NPoco.Column("Foreign_Currency")]
    [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency")]
    public decimal? ForeignCurrency { get; set; } //Foreign_Currency

    /// <summary>
    /// Duration is a non-nullable double, while CallDuration is int? and Minutes is a string; the
    /// three are read from their own columns and this class converts none of them into another.
    /// </summary>
    [Unique.Lib.NPoco.Column("Duration")]
    [Unique.Utilities.DTO.Reflection.Column("Duration")]
    public double Duration { get; set; } //Duration

    [Unique.Lib.NPoco.Column("Call_Duration")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Duration")]
    public int? CallDuration { get; set; } //Call_Duration

    [Unique.Lib.NPoco.Column("Minutes")]
    [Unique.Utilities.DTO.Reflection.Column("Minutes")]
    public string Minutes { get; set; } //Minutes

    /// <summary>
    /// Billed holds a Guid?, IsBilled a bool? and BilledHistoryGUID another Guid?; setting one here
    /// does not change the others, so code that relies on them agreeing must set each itself.
    /// </summary>
    [Unique.Lib.NPoco.Column("Billed")]
    [Unique.Utilities.DTO.Reflection.Column("Billed")]
    public System.Guid? Billed { get; set; } //Billed

    /// <summary>
    /// The three vendor media import identifiers are separate nullable columns, each of which may
    /// be null on its own.
    /// </summary>
    [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
    [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGUID")]
    public System.Guid? VendorMediaImportProjectGUID { get; set; } //VendorMediaImportProjectGUID

    [Unique.Lib.NPoco.Column("VendorMediaImportPrjFileGUID")]
    [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjFileGUID")]
    public System.Guid? VendorMediaImportPrjFileGUID { get; set; } //VendorMediaImportPrjFileGUID

    [Unique.Lib.NPoco.Column("VendorMediaImportPrjGroupGUID")]
    [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjGroupGUID")]
    public System.Guid? VendorMediaImportPrjGroupGUID { get; set; } //VendorMediaImportPrjGroupGUID

    /// <summary>
    /// YearMonth is kept as text, so sorting or comparing it follows string order rather than date
    /// order.
    /// </summary>
    [Unique.Lib.NPoco.Column("Year_Month")]
    [Unique.Utilities.DTO.Reflection.Column("Year_Month")]
    public string YearMonth { get; set; } //Year_Month

    [Unique.Lib.NPoco.Column("IsBilled")]
    [Unique.Utilities.DTO.Reflection.Column("IsBilled")]
    public bool? IsBilled { get; set; } //IsBilled

    [Unique.Lib.NPoco.Column("Date_Called")]
    [Unique.Utilities.DTO.Reflection.Column("Date_Called")]
    public System.DateTime? DateCalled { get; set; } //Date_Called

    [Unique.Lib.NPoco.Column("Bill_To_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
    public System.DateTime? BillToDate { get; set; } //Bill_To_Date

    [Unique.Lib.NPoco.Column("Type_of_Service")]
    [Unique.Utilities.DTO.Reflection.Column("Type_of_Service")]
    public string TypeofService { get; set; } //Type_of_Service

    [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
    public System.Guid? BilledHistoryGUID { get; set; } //BilledHistoryGUID

    [Unique.Lib.NPoco.Column("Organization_Path")]
    [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
    public string OrganizationPath { get; set; } //Organization_Path

    /// <summary>
    /// IsPriced is a nullable bool, so a row can carry true, false or null, and a check for "not
    /// priced" must decide how to treat null.
    /// </summary>
    [Unique.Lib.NPoco.Column("Is_Priced")]
    [Unique.Utilities.DTO.Reflection.Column("Is_Priced")]
    public bool? IsPriced { get; set; } //Is_Priced

    /// <summary>
    /// MemberwiseClone makes a shallow copy; the properties declared here are all value types or
    /// strings, so the copy shares no mutable object with the original through them, and changing a
    /// property on one does not affect the other.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Condition class for query on CallRecordList
  /// </summary>
  public partial class Query : CommonQuery<DTOBasic> { }
}
