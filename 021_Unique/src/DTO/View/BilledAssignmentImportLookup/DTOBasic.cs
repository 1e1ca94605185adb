/*
 * Maps one row of the BilledAssignmentImportLookup view to a serializable object. Each property is
 * bound to one column by paired NPoco and reflection Column attributes, and Copy returns a shallow
 * duplicate.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssignmentImportLookup {
  [Serializable]
  [TableOrView("BilledAssignmentImportLookup")]
  [TableName("BilledAssignmentImportLookup")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; }
    /// <summary>
    /// The property is spelled ItemNumberorName, with a lowercase "or", to mirror
    /// Item_Number_or_Name.
    /// </summary>
    [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
    public string ItemNumberorName { get; set; }
    /// <summary>
    /// ItemType and IsParent are nullable, so rows may leave them unset; check HasValue before use.
    /// </summary>
    [Unique.Lib.NPoco.Column("Item_Type")]
    [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
    public byte? ItemType { get; set; }
    [Unique.Lib.NPoco.Column("Building_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
    public string BuildingName { get; set; }
    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public string Site { get; set; }
    [Unique.Lib.NPoco.Column("Port_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Port_Name")]
    public string PortName { get; set; }
    /// <summary>
    /// PortDescription has no underscore in its column name, unlike Port_Name.
    /// </summary>
    [Unique.Lib.NPoco.Column("PortDescription")]
    [Unique.Utilities.DTO.Reflection.Column("PortDescription")]
    public string PortDescription { get; set; }
    [Unique.Lib.NPoco.Column("IsParent")]
    [Unique.Utilities.DTO.Reflection.Column("IsParent")]
    public bool? IsParent { get; set; }
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
