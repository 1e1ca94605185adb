/*
 * Maps one row of the BilledAssignmentAccountByMostRecentBilling view onto a serializable object.
 * Each property binds to one view column through paired NPoco and reflection Column attributes.
 * Copy duplicates a row for callers that need to change it without touching the original.
 */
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
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; }
    [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
    public System.Guid BilledAssignmentGUID { get; set; }
    /// <summary>
    /// ChargeType is read as a raw byte, and the code here gives its values no meaning.
    /// </summary>
    [Unique.Lib.NPoco.Column("ChargeType")]
    [Unique.Utilities.DTO.Reflection.Column("ChargeType")]
    public byte ChargeType { get; set; }
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid SiteGUID { get; set; }
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; }
    [Unique.Lib.NPoco.Column("OrganizationGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
    public System.Guid? OrganizationGUID { get; set; }
    [Unique.Lib.NPoco.Column("BillingAccountGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }
    /// <summary>
    /// BillingStartDate is a plain DateTime, while BillingEndDate is nullable and is the only date
    /// in this row that can hold null.
    /// </summary>
    [Unique.Lib.NPoco.Column("Billing_Start_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
    public System.DateTime BillingStartDate { get; set; }
    [Unique.Lib.NPoco.Column("Billing_End_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
    public System.DateTime? BillingEndDate { get; set; }
    /// <summary>
    /// Shallow MemberwiseClone; all properties are value types, so the copy is fully independent of
    /// the original.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
