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
    [Column("GUID")]
    [ColumnAttribute("GUID")]
    public System.Guid GUID { get; set; }
    [Column("Item_Number_or_Name")]
    [ColumnAttribute("Item_Number_or_Name")]
    public string ItemNumberorName { get; set; }
    /// <summary>
    /// This is a nullable byte. A row may have no type, so don't treat null as 0.
    /// </summary>
    [Column("Item_Type")]
    [ColumnAttribute("Item_Type")]
    public byte? ItemType { get; set; }
    [Column("Building_Name")]
    [ColumnAttribute("Building_Name")]
    public string BuildingName { get; set; }
    [Column("Site")]
    [ColumnAttribute("Site")]
    public string Site { get; set; }
    [Column("Port_Name")]
    [ColumnAttribute("Port_Name")]
    public string PortName { get; set; }
    [Column("PortDescription")]
    [ColumnAttribute("PortDescription")]
    public string PortDescription { get; set; }
    /// <summary>
    /// Three states: true, false or null. The test IsParent == true treats null as false.
    /// </summary>
    [Column("IsParent")]
    [ColumnAttribute("IsParent")]
    public bool? IsParent { get; set; }
    /// <summary>
    /// This is a shallow copy of immutable members, so the copy is independent.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
