/*
 * Maps a row of SwitchHuntGroupView onto typed properties and provides a shallow Copy. The row
 * carries GUIDs for a switch, a directory line and a number plan listing, plus the
 * Hunt_Group_Member text.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.SwitchHuntGroupView
{
  /// <summary>
  /// Under ExplicitColumns, NPoco maps only properties that carry a Column attribute. A new
  /// property added without one is ignored when rows are read and written.
  /// </summary>
  [Serializable]
  [TableOrView("SwitchHuntGroupView")]
  [TableName("SwitchHuntGroupView")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
    [Unique.Lib.NPoco.Column("SwitchGUID")]
    public System.Guid SwitchGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
    [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
    public System.Guid DirectoryLineGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
    [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
    public System.Guid NumberPlanListingGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt_Group_Member")]
    [Unique.Lib.NPoco.Column("Hunt_Group_Member")]
    public string HuntGroupMember { get; set; }


    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
