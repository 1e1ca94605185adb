/*
 * Maps one row of the SwitchHuntGroupMemberView view onto typed properties and provides a shallow
 * Copy. Each property names its column twice, once in the reflection attribute and once in the
 * NPoco attribute, and SchemaDef repeats the same names.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.SwitchHuntGroupMemberView
{
  [Serializable]
  [TableOrView("SwitchHuntGroupMemberView")]
  [TableName("SwitchHuntGroupMemberView")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryHuntGroupGUID")]
    [Unique.Lib.NPoco.Column("DirectoryHuntGroupGUID")]
    public System.Guid DirectoryHuntGroupGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
    [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
    public System.Guid DirectoryLineGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Position")]
    [Unique.Lib.NPoco.Column("Position")]
    public int Position { get; set; }

    /// <summary>
    /// The property name drops the underscores of Hunt_Group_Member. Only the attributes tie the
    /// two together, so renaming the property leaves the column mapping unchanged.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt_Group_Member")]
    [Unique.Lib.NPoco.Column("Hunt_Group_Member")]
    public string HuntGroupMember { get; set; }


    /// <summary>
    /// MemberwiseClone makes a shallow copy. Every property here is a value type or an immutable
    /// string, so the copy shares no mutable state with the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
