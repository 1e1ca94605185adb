/*
 * Maps one row of the BilledAssignmentGetAccountForCallSync view to a serializable object. Each
 * property is bound to one column by matching NPoco and reflection Column attributes. Copy returns
 * a shallow duplicate of the row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssignmentGetAccountForCallSync {
  [Serializable]
  [TableOrView("BilledAssignmentGetAccountForCallSync")]
  [TableName("BilledAssignmentGetAccountForCallSync")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; }
    /// <summary>
    /// Number is a plain string; the code applies no format or length rule to it.
    /// </summary>
    [Unique.Lib.NPoco.Column("Number")]
    [Unique.Utilities.DTO.Reflection.Column("Number")]
    public string Number { get; set; }
    /// <summary>
    /// The word order here is Start_Billing_Date, the reverse of Billing_Start_Date in the
    /// BilledAssignmentAccountByMostRecentBilling view, so copy the exact spelling when adding
    /// columns. Only the end date is nullable.
    /// </summary>
    [Unique.Lib.NPoco.Column("Start_Billing_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Start_Billing_Date")]
    public System.DateTime StartBillingDate { get; set; }
    [Unique.Lib.NPoco.Column("End_Billing_Date")]
    [Unique.Utilities.DTO.Reflection.Column("End_Billing_Date")]
    public System.DateTime? EndBillingDate { get; set; }
    [Unique.Lib.NPoco.Column("BillingAccountGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }
    [Unique.Lib.NPoco.Column("OrganizationGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
    public System.Guid? OrganizationGUID { get; set; }
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; }
    [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
    public System.Guid? CustomerCodeGUID { get; set; }
    /// <summary>
    /// MemberwiseClone is enough because every property is a string or a value type.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
