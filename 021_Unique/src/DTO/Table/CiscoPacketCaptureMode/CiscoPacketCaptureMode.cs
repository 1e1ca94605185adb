/*
 * Maps the CiscoPacketCaptureMode table, whose rows hold a GUID key, a SwitchGUID and a
 * Packet_Capture_Mode string. SchemaDef provides the names as constants, and SchemaName provides
 * them via methods that can prefix "CiscoPacketCaptureMode.". DTOBasic is the row object, and
 * Compare checks two rows column by column. Query.GetHelper returns an InstanceTableQuery built
 * over DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoPacketCaptureMode {
  // For: CiscoPacketCaptureMode
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "CiscoPacketCaptureMode";

    // Fields in the Database
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdPacketCaptureMode = "Packet_Capture_Mode";
  } // SchemaDef

  /// <summary>
  /// Table/View Entity
  /// </summary>
  public class SchemaName {
    public string TableOrViewName() {
      return @"CiscoPacketCaptureMode";
    } // TableOrViewName
    /// <summary>
    /// Returns "GUID" unqualified, or "CiscoPacketCaptureMode.GUID" when asked to include the table
    /// name.
    /// </summary>
    public string FnGUID(bool includeTableName = false) {
      string output = "GUID";
      if (includeTableName) {output = @"CiscoPacketCaptureMode." + output;}
      return output;
    } // FnGUID
    public string FnSwitchGUID(bool includeTableName = false) {
      string output = "SwitchGUID";
      if (includeTableName) {output = @"CiscoPacketCaptureMode." + output;}
      return output;
    } // FnSwitchGUID
    /// <summary>
    /// FnPacketCaptureMode(true) gives "CiscoPacketCaptureMode.Packet_Capture_Mode".
    /// </summary>
    public string FnPacketCaptureMode(bool includeTableName = false) {
      string output = "Packet_Capture_Mode";
      if (includeTableName) {output = @"CiscoPacketCaptureMode." + output;}
      return output;
    } // FnPacketCaptureMode
  } // SchemaName

  /// <summary>
  /// The database column names differ from the property names, so the Column attributes govern the
  /// mapping, and both attribute families must agree. Copy is shallow; with only Guid and string
  /// fields, the clone and the original share nothing that can change.
  /// </summary>
  [Serializable]
  [TableOrViewAttribute("CiscoPacketCaptureMode")] [TableName("CiscoPacketCaptureMode")] [Unique.Lib.NPoco.PrimaryKey("GUID")] [ExplicitColumns]
  public class DTOBasic : IDTOBase,GUIDField {
    // Primary Key:
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public Guid GUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")] [Unique.Lib.NPoco.Column("SwitchGUID")] public Guid SwitchGUID {get; set;}

    [Unique.Utilities.DTO.Reflection.Column("Packet_Capture_Mode")] [Unique.Lib.NPoco.Column("Packet_Capture_Mode")] public string PacketCaptureMode {get; set;}

    // Copy the values
    public DTOBasic Copy () {return (DTOBasic)MemberwiseClone();} // clone a new object
  } // DTOBasic

  // Compare: CommonTableQuery
  public class Compare {
    /// <summary>
    /// Short-circuits on GUID, then SwitchGUID, then PacketCaptureMode. The mode text must match
    /// exactly, including case, and two null modes count as equal. A null row throws.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second) {
      if (first.GUID != second.GUID)                            return false;
      else if (first.SwitchGUID != second.SwitchGUID)                            return false;
      else if (first.PacketCaptureMode != second.PacketCaptureMode)          return false;
      return true;
    } // IsMatch
  } // Compare

  /// <summary>
  /// GetHelper constructs a fresh helper for each caller.
  /// </summary>
  public class Query : CommonTableQuery<DTOBasic> {
    public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper() {
      return new InstanceTableQuery<DTOBasic,SchemaName>();
    } // GetHelper
  } // Query
} // Unique.DTO.Table.CiscoPacketCaptureMode
