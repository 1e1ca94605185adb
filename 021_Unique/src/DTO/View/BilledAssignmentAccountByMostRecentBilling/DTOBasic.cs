using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssignmentAccountByMostRecentBilling {
  [Serializable]
  [TableOrView("BilledAssignmentAccountByMostRecentBilling")]
  [TableName("BilledAssignmentAccountByMostRecentBilling")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    [Column("GUID")]
    [ColumnAttribute("GUID")]
    public System.Guid GUID { get; set; }
    [Column("BilledAssignmentGUID")]
    [ColumnAttribute("BilledAssignmentGUID")]
    public System.Guid BilledAssignmentGUID { get; set; }
    [Column("ChargeType")]
    [ColumnAttribute("ChargeType")]
    public byte ChargeType { get; set; }
    /// <summary>
    /// SiteGUID is non-nullable here but Guid? in the other views. Code shared across views must
    /// not assume either.
    /// </summary>
    [Column("SiteGUID")]
    [ColumnAttribute("SiteGUID")]
    public System.Guid SiteGUID { get; set; }
    [Column("SubscriberGUID")]
    [ColumnAttribute("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; }
    [Column("OrganizationGUID")]
    [ColumnAttribute("OrganizationGUID")]
    public System.Guid? OrganizationGUID { get; set; }
    [Column("BillingAccountGUID")]
    [ColumnAttribute("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }
    /// <summary>
    /// The start date is required. BillingEndDate is nullable, so range checks must allow a missing
    /// end.
    /// </summary>
    [Column("Billing_Start_Date")]
    [ColumnAttribute("Billing_Start_Date")]
    public System.DateTime BillingStartDate { get; set; }
    [Column("Billing_End_Date")]
    [ColumnAttribute("Billing_End_Date")]
    public System.DateTime? BillingEndDate { get; set; }
    /// <summary>
    /// This is a shallow copy of immutable members, so the copy is independent.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
