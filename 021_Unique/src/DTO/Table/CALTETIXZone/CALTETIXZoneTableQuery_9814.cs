/*
 * Describes one CALTETIXZone row, lists its column names, compares two rows and hands out a
 * generic query helper for this row type. Both mappers fill DTOBasic through its paired
 * attributes. SchemaDef and SchemaName repeat each SQL column name as separate literals, so a
 * renamed column must change in the attributes and in both classes. Compare.IsMatch checks every
 * mapped property of two rows. Query inherits its shared members from CommonTableQuery<DTOBasic>,
 * and GetHelper returns an InstanceTableQuery typed on DTOBasic and SchemaName.
 */
using System;
using System.Data.SqlTypes;

using System.Runtime;

using Unique.CoreBase.Root;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CALTETIXZone
{
  /// <summary>
  /// CALTETIXZone row keyed by GUID and tied to a switch through SwitchGUID. SwitchGUID is a
  /// non-nullable Guid, so every row holds a value for it.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CALTETIXZone")]
  [Unique.Lib.NPoco.TableName("CALTETIXZone")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
  {
    /// <summary>
    /// GUID is the primary key for both mappers. ExplicitColumns means NPoco maps only properties
    /// with a Column attribute.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
    [Unique.Lib.NPoco.Column("SwitchGUID")]
    public Guid SwitchGUID { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_Zone_Name")]
    [Unique.Lib.NPoco.Column("CALTETIX_Zone_Name")]
    public string CALTETIXZoneName { set; get; }

    /// <summary>
    /// A plain bool, so an unset value reads as false.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_Zone_Enable_Music_On_Hold")]
    [Unique.Lib.NPoco.Column("CALTETIX_Zone_Enable_Music_On_Hold")]
    public bool CALTETIXZoneEnableMusicOnHold { set; get; }

    /// <summary>
    /// The address is held as text. Nothing here parses it or checks its format.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_Zone_MCast_Address")]
    [Unique.Lib.NPoco.Column("CALTETIX_Zone_MCast_Address")]
    public string CALTETIXZoneMCastAddress { set; get; }

    /// <summary>
    /// int?, so a missing port arrives as null rather than 0. No range check is made, so a value
    /// outside 0 to 65535 is kept as given.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_Zone_MCast_Port")]
    [Unique.Lib.NPoco.Column("CALTETIX_Zone_MCast_Port")]
    public int? CALTETIXZoneMCastPort { set; get; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_Zone_Music_On_Hold_File")]
    [Unique.Lib.NPoco.Column("CALTETIX_Zone_Music_On_Hold_File")]
    public string CALTETIXZoneMusicOnHoldFile { set; get; }

    /// <summary>
    /// bool?, so null stays distinct from false, both here and in Compare.IsMatch.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("CALTETIX_Zone_System_Default")]
    [Unique.Lib.NPoco.Column("CALTETIX_Zone_System_Default")]
    public bool? CALTETIXZoneSystemDefault { set; get; }
    /// <summary>
    /// A shallow copy, with every value copied into a new object. All properties are values or
    /// immutable strings, so changing the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic) this.MemberwiseClone();
    }
}
  public class SchemaDef
  {
    public const string TableOrViewName = "CALTETIXZone";
    
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdCALTETIXZoneName = "CALTETIX_Zone_Name";
    public const string FdCALTETIXZoneEnableMusicOnHold = "CALTETIX_Zone_Enable_Music_On_Hold";
    public const string FdCALTETIXZoneMCastAddress = "CALTETIX_Zone_MCast_Address";
    public const string FdCALTETIXZoneMCastPort = "CALTETIX_Zone_MCast_Port";
    public const string FdCALTETIXZoneMusicOnHoldFile = "CALTETIX_Zone_Music_On_Hold_File";
    public const string FdCALTETIXZoneSystemDefault = "CALTETIX_Zone_System_Default";
}
  /// <summary>
  /// Instance form of the column names. E.g. FnCALTETIXZoneMCastPort(true) returns
  /// "CALTETIXZone.CALTETIX_Zone_MCast_Port", with no quoting added.
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "CALTETIXZone";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string key = "GUID";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
      string key = "SwitchGUID";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXZoneName(bool includeTableName = false)
    {
      string key = "CALTETIX_Zone_Name";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXZoneEnableMusicOnHold(bool includeTableName = false)
    {
      string key = "CALTETIX_Zone_Enable_Music_On_Hold";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXZoneMCastAddress(bool includeTableName = false)
    {
      string key = "CALTETIX_Zone_MCast_Address";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXZoneMCastPort(bool includeTableName = false)
    {
      string key = "CALTETIX_Zone_MCast_Port";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXZoneMusicOnHoldFile(bool includeTableName = false)
    {
      string key = "CALTETIX_Zone_Music_On_Hold_File";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }

    public string FnCALTETIXZoneSystemDefault(bool includeTableName = false)
    {
      string key = "CALTETIX_Zone_System_Default";
      
      if (includeTableName)
      {
        key = "CALTETIXZone" + "." + key;
      }

      return key;
    }
}
  /// <summary>
  /// Holds only a static method and keeps no state.
  /// </summary>
  public class Compare
  {
    /// <summary>
    /// o(1)
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // Checks run in property order and return at the first difference. Passing null for either
      // row throws NullReferenceException here.
      if (first.GUID != second.GUID)
        return false;
      if (first.SwitchGUID != second.SwitchGUID)
        return false;
      // String != compares by ordinal value and is case-sensitive. "Lobby" and "lobby" differ, and
      // null differs from "".
      if (first.CALTETIXZoneName != second.CALTETIXZoneName)
        return false;
      if (first.CALTETIXZoneEnableMusicOnHold != second.CALTETIXZoneEnableMusicOnHold)
        return false;
      if (first.CALTETIXZoneMCastAddress != second.CALTETIXZoneMCastAddress)
        return false;
      // For int?, two nulls are equal, null and 0 differ, and 5060 against 5060 matches.
      if (first.CALTETIXZoneMCastPort != second.CALTETIXZoneMCastPort)
        return false;
      if (first.CALTETIXZoneMusicOnHoldFile != second.CALTETIXZoneMusicOnHoldFile)
        return false;
      if (first.CALTETIXZoneSystemDefault != second.CALTETIXZoneSystemDefault)
        return false;

      // Reached only when all eight properties agree, GUID included. Two rows with identical
      // settings but different GUIDs do not match.
      return true;
    }
}
  public class Query : CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Creates a new helper on every call. Nothing is cached or shared between calls.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}
}
