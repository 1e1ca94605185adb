/*
 * Maps one row of the BilledAssnGeneralDrop view to a serializable object, with each property
 * bound to one column by paired NPoco and reflection Column attributes. Unlike the other views
 * here, the class implements only IDTOBase, not GUIDField, and has no GUID property, so code that
 * requires GUIDField cannot take this type. Copy returns a shallow duplicate of the row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssnGeneralDrop {
  /// <summary>
  /// Serializable requires every field to be serializable; all properties here are strings, Guids,
  /// bools or bytes, so their backing fields meet that.
  /// </summary>
  [Serializable]
  [TableOrView("BilledAssnGeneralDrop")]
  [TableName("BilledAssnGeneralDrop")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase {
    /// <summary>
    /// BillingAccountGUID is the only non-nullable Guid; SiteGUID, OrganizationGUID and
    /// SubscriberGUID may be null.
    /// </summary>
    [Unique.Lib.NPoco.Column("BillingAccountGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
    public System.Guid BillingAccountGUID { get; set; }
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }
    [Unique.Lib.NPoco.Column("OrganizationGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
    public System.Guid? OrganizationGUID { get; set; }
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; }
    [Unique.Lib.NPoco.Column("Account_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    public string AccountNumber { get; set; }
    [Unique.Lib.NPoco.Column("Subscriber_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Subscriber_Name")]
    public string SubscriberName { get; set; }
    [Unique.Lib.NPoco.Column("Organization")]
    [Unique.Utilities.DTO.Reflection.Column("Organization")]
    public string Organization { get; set; }
    /// <summary>
    /// The three Allow flags are non-nullable bools, unlike the nullable Guids above.
    /// </summary>
    [Unique.Lib.NPoco.Column("Allow_Call_Charges")]
    [Unique.Utilities.DTO.Reflection.Column("Allow_Call_Charges")]
    public bool AllowCallCharges { get; set; }
    [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")]
    [Unique.Utilities.DTO.Reflection.Column("Allow_One_Time_Charges")]
    public bool AllowOneTimeCharges { get; set; }
    [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")]
    [Unique.Utilities.DTO.Reflection.Column("Allow_Recurring_Charges")]
    public bool AllowRecurringCharges { get; set; }
    /// <summary>
    /// Official is a raw byte, and this code assigns its values no meaning.
    /// </summary>
    [Unique.Lib.NPoco.Column("Official")]
    [Unique.Utilities.DTO.Reflection.Column("Official")]
    public byte Official { get; set; }
    /// <summary>
    /// Acct_Misc_01 through Acct_Misc_10 are ten string columns whose property names drop the
    /// underscores, as in AcctMisc01; adding another one means adding a property with both
    /// attributes.
    /// </summary>
    [Unique.Lib.NPoco.Column("Acct_Misc_01")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_01")]
    public string AcctMisc01 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_02")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_02")]
    public string AcctMisc02 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_03")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_03")]
    public string AcctMisc03 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_04")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_04")]
    public string AcctMisc04 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_05")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_05")]
    public string AcctMisc05 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_06")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_06")]
    public string AcctMisc06 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_07")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_07")]
    public string AcctMisc07 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_08")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_08")]
    public string AcctMisc08 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_09")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_09")]
    public string AcctMisc09 { get; set; }
    [Unique.Lib.NPoco.Column("Acct_Misc_10")]
    [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_10")]
    public string AcctMisc10 { get; set; }
    /// <summary>
    /// MemberwiseClone is enough because no property refers to a mutable object.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
