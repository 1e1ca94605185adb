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
    /// <summary>
    /// Column and ColumnAttribute must carry the same name as the SchemaDef constant, so rename all
    /// three together.
    /// </summary>
    [Column("GUID")]
    [ColumnAttribute("GUID")]
    public System.Guid GUID { get; set; }
    [Column("Account_Number")]
    [ColumnAttribute("Account_Number")]
    public string AccountNumber { get; set; }
    [Column("BilledAssignmentGUID")]
    [ColumnAttribute("BilledAssignmentGUID")]
    public System.Guid BilledAssignmentGUID { get; set; }
    /// <summary>
    /// This is a shallow copy of immutable members, so the copy is independent.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
