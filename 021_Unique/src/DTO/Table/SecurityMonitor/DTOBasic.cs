/*
 * Maps the SecurityMonitor table onto the DTOBasic row class. Its column names are kept twice: as
 * SchemaDef constants for the mapping attributes and as literals in SchemaName's methods. Several
 * SQL names differ from the property names by underscores, such as "Log_In_Time" for LogInTime, so
 * code that builds SQL text must take names from SchemaDef or SchemaName rather than from property
 * names. Query.GetHelper pairs the row type with SchemaName, and Copy and Compare.IsMatch operate
 * on rows already in memory.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.SecurityMonitor
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "SecurityMonitor";
    public const string FdGUID		= "GUID";
    public const string FdUserGuid		= "User_Guid";
    public const string FdComputerName		= "Computer_Name";
    public const string FdIPAddress		= "IP_Address";
    public const string FdLastName		= "Last_Name";
    public const string FdFirstName		= "First_Name";
    public const string FdLogInTime		= "Log_In_Time";
    public const string FdHeartbeat		= "Heartbeat";
    public const string FdHeartbeatVerification		= "HeartbeatVerification";
    public const string FdLogUserOut		= "Log_User_Out";
    public const string FdMessageToUser		= "Message_To_User";
    public const string FdSystem		= "System";
  }
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "SecurityMonitor";
    }
    /// <summary>
    /// Each Fn method returns the bare column name, or the qualified form when includeTableName is
    /// true; for example, FnLogInTime(true) gives "SecurityMonitor.Log_In_Time".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string fnGUID = "GUID";
      if (includeTableName)
      {
        fnGUID = "SecurityMonitor." + fnGUID;
      }
      return fnGUID;
    }
    public string FnUserGuid(bool includeTableName = false)
    {
      string fnUserGuid = "User_Guid";
      if (includeTableName)
      {
        fnUserGuid = "SecurityMonitor." + fnUserGuid;
      }
      return fnUserGuid;
    }
    public string FnComputerName(bool includeTableName = false)
    {
      string fnComputerName = "Computer_Name";
      if (includeTableName)
      {
        fnComputerName = "SecurityMonitor." + fnComputerName;
      }
      return fnComputerName;
    }
    public string FnIPAddress(bool includeTableName = false)
    {
      string fnIPAddress = "IP_Address";
      if (includeTableName)
      {
        fnIPAddress = "SecurityMonitor." + fnIPAddress;
      }
      return fnIPAddress;
    }
    public string FnLastName(bool includeTableName = false)
    {
      string fnLastName = "Last_Name";
      if (includeTableName)
      {
        fnLastName = "SecurityMonitor." + fnLastName;
      }
      return fnLastName;
    }
    public string FnFirstName(bool includeTableName = false)
    {
      string fnFirstName = "First_Name";
      if (includeTableName)
      {
        fnFirstName = "SecurityMonitor." + fnFirstName;
      }
      return fnFirstName;
    }
    public string FnLogInTime(bool includeTableName = false)
    {
      string fnLogInTime = "Log_In_Time";
      if (includeTableName)
      {
        fnLogInTime = "SecurityMonitor." + fnLogInTime;
      }
      return fnLogInTime;
    }
    public string FnHeartbeat(bool includeTableName = false)
    {
      string fnHeartbeat = "Heartbeat";
      if (includeTableName)
      {
        fnHeartbeat = "SecurityMonitor." + fnHeartbeat;
      }
      return fnHeartbeat;
    }
    public string FnHeartbeatVerification(bool includeTableName = false)
    {
      string fnHeartbeatVerification = "HeartbeatVerification";
      if (includeTableName)
      {
        fnHeartbeatVerification = "SecurityMonitor." + fnHeartbeatVerification;
      }
      return fnHeartbeatVerification;
    }
    public string FnLogUserOut(bool includeTableName = false)
    {
      string fnLogUserOut = "Log_User_Out";
      if (includeTableName)
      {
        fnLogUserOut = "SecurityMonitor." + fnLogUserOut;
      }
      return fnLogUserOut;
    }
    public string FnMessageToUser(bool includeTableName = false)
    {
      string fnMessageToUser = "Message_To_User";
      if (includeTableName)
      {
        fnMessageToUser = "SecurityMonitor." + fnMessageToUser;
      }
      return fnMessageToUser;
    }
    public string FnSystem(bool includeTableName = false)
    {
      string fnSystem = "System";
      if (includeTableName)
      {
        fnSystem = "SecurityMonitor." + fnSystem;
      }
      return fnSystem;
    }
  }
  /// <summary>
  /// ExplicitColumns means NPoco maps only properties that carry its Column attribute. Each
  /// property here has that attribute plus a ColumnAttribute with the same SchemaDef constant, and
  /// the two must change together.
  /// </summary>
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [NPoco.TableName(SchemaDef.TableOrViewName)]
  [NPoco.PrimaryKey(SchemaDef.FdGUID)]
  [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [PrimaryKeyAttribute]
    [ColumnAttribute(SchemaDef.FdGUID)]
    [NPoco.Column(SchemaDef.FdGUID)]
    public Guid GUID { get; set; }
    /// <summary>
    /// UserGuid is a non-nullable Guid, so it always holds a value, unlike the nullable date and
    /// flag columns below.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdUserGuid)]
    [NPoco.Column(SchemaDef.FdUserGuid)]
    public Guid UserGuid { get; set; }
    [ColumnAttribute(SchemaDef.FdComputerName)]
    [NPoco.Column(SchemaDef.FdComputerName)]
    public String ComputerName { get; set; }
    [ColumnAttribute(SchemaDef.FdIPAddress)]
    [NPoco.Column(SchemaDef.FdIPAddress)]
    public String IPAddress { get; set; }
    [ColumnAttribute(SchemaDef.FdLastName)]
    [NPoco.Column(SchemaDef.FdLastName)]
    public String LastName { get; set; }
    [ColumnAttribute(SchemaDef.FdFirstName)]
    [NPoco.Column(SchemaDef.FdFirstName)]
    public String FirstName { get; set; }
    /// <summary>
    /// LogInTime is a plain DateTime, while Heartbeat and HeartbeatVerification are nullable, so
    /// only the latter two can carry a missing value. IsMatch treats null as equal only to null.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdLogInTime)]
    [NPoco.Column(SchemaDef.FdLogInTime)]
    public DateTime LogInTime { get; set; }
    [ColumnAttribute(SchemaDef.FdHeartbeat)]
    [NPoco.Column(SchemaDef.FdHeartbeat)]
    public DateTime? Heartbeat { get; set; }
    [ColumnAttribute(SchemaDef.FdHeartbeatVerification)]
    [NPoco.Column(SchemaDef.FdHeartbeatVerification)]
    public DateTime? HeartbeatVerification { get; set; }
    /// <summary>
    /// LogUserOut is a three-state Boolean?: null, false and true are distinct, and IsMatch does
    /// not treat null as false.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdLogUserOut)]
    [NPoco.Column(SchemaDef.FdLogUserOut)]
    public Boolean? LogUserOut { get; set; }
    [ColumnAttribute(SchemaDef.FdMessageToUser)]
    [NPoco.Column(SchemaDef.FdMessageToUser)]
    public String MessageToUser { get; set; }
    /// <summary>
    /// Inside DTOBasic the simple name System refers to this property, so a new member here that
    /// needs the System namespace must write global::System.
    /// </summary>
    [ColumnAttribute(SchemaDef.FdSystem)]
    [NPoco.Column(SchemaDef.FdSystem)]
    public String System { get; set; }
    /// <summary>
    /// The shallow copy from MemberwiseClone holds only value types, nullable values and strings.
    /// Setting a property on the copy therefore leaves the original as it was.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null. Fields are compared in order and the first difference
    /// returns false. String checks are case-sensitive, so ComputerName "PC1" against "pc1" gives
    /// false, and DateTime checks compare ticks without regard to Kind.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.UserGuid != second.UserGuid) return false;
      if (first.ComputerName != second.ComputerName) return false;
      if (first.IPAddress != second.IPAddress) return false;
      if (first.LastName != second.LastName) return false;
      if (first.FirstName != second.FirstName) return false;
      if (first.LogInTime != second.LogInTime) return false;
      if (first.Heartbeat != second.Heartbeat) return false;
      if (first.HeartbeatVerification != second.HeartbeatVerification) return false;
      if (first.LogUserOut != second.LogUserOut) return false;
      if (first.MessageToUser != second.MessageToUser) return false;
      if (first.System != second.System) return false;
      return true;
    }
  }
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
