/*
 * Maps rows of the database view SwitchView, not a view named SwitchList, onto typed switch
 * properties. These cover the name, software load, manufacturer and type codes, routing flag,
 * three trunk routes, install date and API settings. Each property carries matching reflection and
 * NPoco column attributes, and Copy returns a shallow clone.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.SwitchList
{
  /// <summary>
  /// TableOrView and TableName must both name SwitchView, matching SchemaDef.TableOrViewName in
  /// SwitchList_Schema.cs. If they drifted apart, the reflection path and NPoco would point at
  /// different sources.
  /// </summary>
  [Serializable]
  [TableOrView("SwitchView")]
  [TableName("SwitchView")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Name")]
    [Unique.Lib.NPoco.Column("Switch_Name")]
    public string SwitchName { get; set; }

    /// <summary>
    /// Of the value-typed properties, only this one, InstallDate and APIQueryResultLimit are
    /// nullable. The others, such as Manufacturer and UseRouting, have no null state.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Cache_Behavior_for_API")]
    [Unique.Lib.NPoco.Column("Cache_Behavior_for_API")]
    public System.Nullable<byte> CacheBehaviorforAPI { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Software_Load")]
    [Unique.Lib.NPoco.Column("Software_Load")]
    public string SoftwareLoad { get; set; }

    /// <summary>
    /// Stored here as a byte code, whereas the SwitchSiteNameView DTO reads Manufacturer and
    /// Switch_Type as strings. Code moving values between the two types cannot assign them
    /// directly.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Manufacturer")]
    [Unique.Lib.NPoco.Column("Manufacturer")]
    public byte Manufacturer { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Type")]
    [Unique.Lib.NPoco.Column("Switch_Type")]
    public byte SwitchType { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Use_Routing")]
    [Unique.Lib.NPoco.Column("Use_Routing")]
    public bool UseRouting { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SoftwareLoadGUID")]
    [Unique.Lib.NPoco.Column("SoftwareLoadGUID")]
    public System.Guid SoftwareLoadGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("DSN_Trunk_Route")]
    [Unique.Lib.NPoco.Column("DSN_Trunk_Route")]
    public string DSNTrunkRoute { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Commercial_Trunk_Route")]
    [Unique.Lib.NPoco.Column("Commercial_Trunk_Route")]
    public string CommercialTrunkRoute { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Message_Trunk_Route")]
    [Unique.Lib.NPoco.Column("Message_Trunk_Route")]
    public string MessageTrunkRoute { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
    [Unique.Lib.NPoco.Column("Install_Date")]
    public System.Nullable<System.DateTime> InstallDate { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("API_Query_Result_Limit")]
    [Unique.Lib.NPoco.Column("API_Query_Result_Limit")]
    public System.Nullable<int> APIQueryResultLimit { get; set; }


    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }
  }
}
