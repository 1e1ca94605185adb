using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco.Expressions;
using Unique.Lib.NPoco.DataAnnotations;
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
    /// Unlike the other Guid columns, GUID is not nullable, so a new object holds Guid.Empty until
    /// a row or a caller sets it. GUIDField is implemented through this property.
    /// </summary>
    [Column("GUID")]
    [ColumnAttribute("GUID")]
    public System.Guid GUID { get; set; } //GUID

    /// <summary>
    /// The Column and ColumnAttribute names must be identical. Under ExplicitColumns, NPoco maps
    /// only properties that carry Column, so a property added without it is never read or written.
    /// </summary>
    [Column("BACGUID")]
    [ColumnAttribute("BACGUID")]
    public System.Guid? BACGUID { get; set; } //BACGUID

    [Column("Account_Number")]
    [ColumnAttribute("Account_Number")]
    public string AccountNumber { get; set; } //Account_Number

    [Column("Subscriber")]
    [ColumnAttribute("Subscriber")]
    public string Subscriber { get; set; } //Subscriber

    [Column("SubscriberGUID")]
    [ColumnAttribute("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; } //SubscriberGUID

    [Column("OrgGUID")]
    [ColumnAttribute("OrgGUID")]
    public System.Guid? OrgGUID { get; set; } //OrgGUID

    [Column("Organization")]
    [ColumnAttribute("Organization")]
    public string Organization { get; set; } //Organization

    [Column("Org_Code")]
    [ColumnAttribute("Org_Code")]
    public string OrgCode { get; set; } //Org_Code

    [Column("SiteGUID")]
    [ColumnAttribute("SiteGUID")]
    public System.Guid? SiteGUID { get; set; } //SiteGUID

    [Column("Site")]
    [ColumnAttribute("Site")]
    public string Site { get; set; } //Site

    [Column("Site_Code")]
    [ColumnAttribute("Site_Code")]
    public string SiteCode { get; set; } //Site_Code

    [Column("SwitchGUID")]
    [ColumnAttribute("SwitchGUID")]
    public System.Guid? SwitchGUID { get; set; } //SwitchGUID

    /// <summary>
    /// The date and the time come from separate nullable columns, and either one can be null
    /// without the other.
    /// </summary>
    [Column("Call_Date")]
    [ColumnAttribute("Call_Date")]
    public System.DateTime? CallDate { get; set; } //Call_Date

    [Column("Call_Time")]
    [ColumnAttribute("Call_Time")]
    public System.DateTime? CallTime { get; set; } //Call_Time

    [Column("Extension")]
    [ColumnAttribute("Extension")]
    public string Extension { get; set; } //Extension

    [Column("Commercial_Number")]
    [ColumnAttribute("Commercial_Number")]
    public string CommercialNumber { get; set; } //Commercial_Number

    [Column("Call_Type")]
    [ColumnAttribute("Call_Type")]
    public string CallType { get; set; } //Call_Type

    [Column("Auth_Code")]
    [ColumnAttribute("Auth_Code")]
    public string AuthCode { get; set; } //Auth_Code

    [Column("Country")]
    [ColumnAttribute("Country")]
    public string Country { get; set; } //Country

    [Column("State")]
    [ColumnAttribute("State")]
    public string State { get; set; } //State

    [Column("City")]
    [ColumnAttribute("City")]
    public string City { get; set; } //City

    [Column("Called_Number")]
    [ColumnAttribute("Called_Number")]
    public string CalledNumber { get; set; } //Called_Number

    [Column("Switch")]
    [ColumnAttribute("Switch")]
    public string Switch { get; set; } //Switch

    [Column("Trunk")]
    [ColumnAttribute("Trunk")]
    public string Trunk { get; set; } //Trunk

    [Column("Cost")]
    [ColumnAttribute("Cost")]
    public decimal? Cost { get; set; } //Cost

    [Column("Mission_Funded_Cost")]
    [ColumnAttribute("Mission_Funded_Cost")]
    public decimal? MissionFundedCost { get; set; } //Mission_Funded_Cost

    [Column("Foreign_Currency")]
    [ColumnAttribute("Foreign_Currency")]
    public decimal? ForeignCurrency { get; set; } //Foreign_Currency

    /// <summary>
    /// Duration is a plain double, unlike the nullable Call_Duration below, so an unset object
    /// reads 0 rather than null.
    /// </summary>
    [Column("Duration")]
    [ColumnAttribute("Duration")]
    public double Duration { get; set; } //Duration

    [Column("Call_Duration")]
    [ColumnAttribute("Call_Duration")]
    public int? CallDuration { get; set; } //Call_Duration

    [Column("Minutes")]
    [ColumnAttribute("Minutes")]
    public string Minutes { get; set; } //Minutes

    /// <summary>
    /// Billed holds a Guid, not a flag. The yes/no state is kept separately in IsBilled.
    /// </summary>
    [Column("Billed")]
    [ColumnAttribute("Billed")]
    public System.Guid? Billed { get; set; } //Billed

    [Column("VendorMediaImportProjectGUID")]
    [ColumnAttribute("VendorMediaImportProjectGUID")]
    public System.Guid? VendorMediaImportProjectGUID { get; set; } //VendorMediaImportProjectGUID

    [Column("VendorMediaImportPrjFileGUID")]
    [ColumnAttribute("VendorMediaImportPrjFileGUID")]
    public System.Guid? VendorMediaImportPrjFileGUID { get; set; } //VendorMediaImportPrjFileGUID

    [Column("VendorMediaImportPrjGroupGUID")]
    [ColumnAttribute("VendorMediaImportPrjGroupGUID")]
    public System.Guid? VendorMediaImportPrjGroupGUID { get; set; } //VendorMediaImportPrjGroupGUID

    /// <summary>
    /// Year_Month is mapped as text, so ordering and comparison on it are by string, not by date.
    /// </summary>
    [Column("Year_Month")]
    [ColumnAttribute("Year_Month")]
    public string YearMonth { get; set; } //Year_Month

    [Column("IsBilled")]
    [ColumnAttribute("IsBilled")]
    public bool? IsBilled { get; set; } //IsBilled

    [Column("Date_Called")]
    [ColumnAttribute("Date_Called")]
    public System.DateTime? DateCalled { get; set; } //Date_Called

    [Column("Bill_To_Date")]
    [ColumnAttribute("Bill_To_Date")]
    public System.DateTime? BillToDate { get; set; } //Bill_To_Date

    [Column("Type_of_Service")]
    [ColumnAttribute("Type_of_Service")]
    public string TypeofService { get; set; } //Type_of_Service

    [Column("BilledHistoryGUID")]
    [ColumnAttribute("BilledHistoryGUID")]
    public System.Guid? BilledHistoryGUID { get; set; } //BilledHistoryGUID

    [Column("Organization_Path")]
    [ColumnAttribute("Organization_Path")]
    public string OrganizationPath { get; set; } //Organization_Path

    [Column("Is_Priced")]
    [ColumnAttribute("Is_Priced")]
    public bool? IsPriced { get; set; } //Is_Priced

    /// <summary>
    /// MemberwiseClone copies every property. All of them are strings, which cannot be changed, or
    /// value types, so setting a property on the copy never changes the original.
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
