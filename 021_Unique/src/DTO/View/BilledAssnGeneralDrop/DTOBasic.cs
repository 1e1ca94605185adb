using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssnGeneralDrop {
  /// <summary>
  /// Row of the BilledAssnGeneralDrop view. Unlike the other views here it does not implement
  /// GUIDField, and BillingAccountGUID is its only non-nullable identifier. Because of
  /// ExplicitColumns, NPoco maps only properties marked Column.
  /// </summary>
  [Serializable]
  [TableOrView("BilledAssnGeneralDrop")]
  [TableName("BilledAssnGeneralDrop")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase {
    [Column("BillingAccountGUID")]
    [ColumnAttribute("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }
    /// <summary>
    /// Site, organisation and subscriber keys may all be null, so check HasValue before using them
    /// as keys.
    /// </summary>
    [Column("SiteGUID")]
    [ColumnAttribute("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }
    [Column("OrganizationGUID")]
    [ColumnAttribute("OrganizationGUID")]
    public System.Guid? OrganizationGUID { get; set; }
    [Column("SubscriberGUID")]
    [ColumnAttribute("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; }
    [Column("Account_Number")]
    [ColumnAttribute("Account_Number")]
    public string AccountNumber { get; set; }
    [Column("Subscriber_Name")]
    [ColumnAttribute("Subscriber_Name")]
    public string SubscriberName { get; set; }
    [Column("Organization")]
    [ColumnAttribute("Organization")]
    public string Organization { get; set; }
    [Column("Allow_Call_Charges")]
    [ColumnAttribute("Allow_Call_Charges")]
    public bool AllowCallCharges { get; set; }
    [Column("Allow_One_Time_Charges")]
    [ColumnAttribute("Allow_One_Time_Charges")]
    public bool AllowOneTimeCharges { get; set; }
    [Column("Allow_Recurring_Charges")]
    [ColumnAttribute("Allow_Recurring_Charges")]
    public bool AllowRecurringCharges { get; set; }
    /// <summary>
    /// This is stored as a byte, not a bool like the Allow flags, so values other than 0 and 1 can
    /// arrive.
    /// </summary>
    [Column("Official")]
    [ColumnAttribute("Official")]
    public byte Official { get; set; }
    [Column("Acct_Misc_01")]
    [ColumnAttribute("Acct_Misc_01")]
    public string AcctMisc01 { get; set; }
    [Column("Acct_Misc_02")]
    [ColumnAttribute("Acct_Misc_02")]
    public string AcctMisc02 { get; set; }
    [Column("Acct_Misc_03")]
    [ColumnAttribute("Acct_Misc_03")]
    public string AcctMisc03 { get; set; }
    [Column("Acct_Misc_04")]
    [ColumnAttribute("Acct_Misc_04")]
    public string AcctMisc04 { get; set; }
    [Column("Acct_Misc_05")]
    [ColumnAttribute("Acct_Misc_05")]
    public string AcctMisc05 { get; set; }
    [Column("Acct_Misc_06")]
    [ColumnAttribute("Acct_Misc_06")]
    public string AcctMisc06 { get; set; }
    [Column("Acct_Misc_07")]
    [ColumnAttribute("Acct_Misc_07")]
    public string AcctMisc07 { get; set; }
    [Column("Acct_Misc_08")]
    [ColumnAttribute("Acct_Misc_08")]
    public string AcctMisc08 { get; set; }
    [Column("Acct_Misc_09")]
    [ColumnAttribute("Acct_Misc_09")]
    public string AcctMisc09 { get; set; }
    [Column("Acct_Misc_10")]
    [ColumnAttribute("Acct_Misc_10")]
    public string AcctMisc10 { get; set; }
    /// <summary>
    /// This is a shallow copy. Every member is a value type or an immutable string, so changing the
    /// copy never affects the original.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
