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
    [Column("GUID")]
    [ColumnAttribute("GUID")]
    public System.Guid GUID { get; set; }
    [Column("Number")]
    [ColumnAttribute("Number")]
    public string Number { get; set; }
    /// <summary>
    /// This date is never null here. EndBillingDate may be, so any date-range test must handle a
    /// missing end.
    /// </summary>
    [Column("Start_Billing_Date")]
    [ColumnAttribute("Start_Billing_Date")]
    public System.DateTime StartBillingDate { get; set; }
    [Column("End_Billing_Date")]
    [ColumnAttribute("End_Billing_Date")]
    public System.DateTime? EndBillingDate { get; set; }
    /// <summary>
    /// Billing account is required. Organisation, site, subscriber and customer code are all
    /// optional.
    /// </summary>
    [Column("BillingAccountGUID")]
    [ColumnAttribute("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }
    [Column("OrganizationGUID")]
    [ColumnAttribute("OrganizationGUID")]
    public System.Guid? OrganizationGUID { get; set; }
    [Column("SiteGUID")]
    [ColumnAttribute("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }
    [Column("SubscriberGUID")]
    [ColumnAttribute("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; }
    [Column("CustomerCodeGUID")]
    [ColumnAttribute("CustomerCodeGUID")]
    public System.Guid? CustomerCodeGUID { get; set; }
    /// <summary>
    /// This is a shallow copy of value types and strings, so the copy is independent.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
