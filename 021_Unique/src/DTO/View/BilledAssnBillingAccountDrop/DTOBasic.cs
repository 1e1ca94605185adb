/*
 * Maps one row of the three-column BilledAssnBillingAccountDrop view to a serializable object
 * through paired NPoco and reflection Column attributes. Copy returns an independent shallow
 * duplicate, since all properties are strings or Guids.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssnBillingAccountDrop {
  [Serializable]
  [TableOrView("BilledAssnBillingAccountDrop")]
  [TableName("BilledAssnBillingAccountDrop")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; }
    /// <summary>
    /// AccountNumber reads Account_Number; the attribute string, not the property name, sets the
    /// column.
    /// </summary>
    [Unique.Lib.NPoco.Column("Account_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    public string AccountNumber { get; set; }
    [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
    public System.Guid BilledAssignmentGUID { get; set; }
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
