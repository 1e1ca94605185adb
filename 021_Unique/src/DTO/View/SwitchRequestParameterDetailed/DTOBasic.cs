/*
 * Maps rows of the SwitchRequestParameterDetailed view onto typed properties and offers a shallow
 * Copy. Each row holds a parameter name and value tied to a RequestGUID, with an integer
 * SortOrder.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.SwitchRequestParameterDetailed
{
  /// <summary>
  /// Unlike the other switch views, this class does not implement GUIDField and has no GUID
  /// property, so it cannot be passed where a GUIDField is required.
  /// </summary>
  [Serializable]
  [TableOrView("SwitchRequestParameterDetailed")]
  [TableName("SwitchRequestParameterDetailed")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase
  {
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("RequestGUID")]
    [Unique.Lib.NPoco.Column("RequestGUID")]
    public System.Guid RequestGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Parameter_Name")]
    [Unique.Lib.NPoco.Column("Parameter_Name")]
    public string ParameterName { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Parameter_Value")]
    [Unique.Lib.NPoco.Column("Parameter_Value")]
    public string ParameterValue { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SortOrder")]
    [Unique.Lib.NPoco.Column("SortOrder")]
    public int SortOrder { get; set; }


    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
