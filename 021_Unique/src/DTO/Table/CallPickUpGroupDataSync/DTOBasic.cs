/*
 * Describes the CallPickUpGroupDataSync table, whose rows pair plain values with _CAIRS
 * counterparts for group member, group, set button and options. SchemaDef and SchemaName supply
 * the column names. DTOBasic is the mapped row, Compare.IsMatch tests two rows for equal content,
 * and Query gives a query helper typed on DTOBasic and SchemaName. The column text appears in
 * SchemaDef, SchemaName and both attributes of each property, and those copies must stay identical
 * for the mappings to agree.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CallPickUpGroupDataSync
{
  public class SchemaDef
  {
    public const string TableOrViewName = "CallPickUpGroupDataSync";

    public const string FdGUID = "GUID";
    public const string FdSyncProjectGUID = "SyncProjectGUID";
    public const string FdProcessingState = "Processing_State";
    public const string FdRecordState = "Record_State";
    public const string FdStatus = "Status";
    /// <summary>
    /// Each plain/_CAIRS pair is two separate columns. Code built on these names and IsMatch treats
    /// them independently and never relates one to the other.
    /// </summary>
    public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
    public const string FdCallPickUpGroupMemberGUIDCAIRS = "CallPickUpGroupMemberGUID_CAIRS";
    public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
    public const string FdCallPickUpGroupGUIDCAIRS = "CallPickUpGroupGUID_CAIRS";
    public const string FdSetButtonGUID = "SetButtonGUID";
    public const string FdSetButtonGUIDCAIRS = "SetButtonGUID_CAIRS";
    public const string FdCPUOptions = "CPU_Options";
    public const string FdCPUOptionsCAIRS = "CPU_Options_CAIRS";
  }

  /// <summary>
  /// Instance methods rather than constants, which lets SchemaName be passed as the second type
  /// argument of InstanceTableQuery in Query.
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName() { return "CallPickUpGroupDataSync"; }

    /// <summary>
    /// With includeTableName true the result is "CallPickUpGroupDataSync.GUID". With false, the
    /// default, it is "GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string ret = "GUID";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnSyncProjectGUID(bool includeTableName = false)
    {
      string ret = "SyncProjectGUID";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnProcessingState(bool includeTableName = false)
    {
      string ret = "Processing_State";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnRecordState(bool includeTableName = false)
    {
      string ret = "Record_State";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnStatus(bool includeTableName = false)
    {
      string ret = "Status";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
    {
      string ret = "CallPickUpGroupMemberGUID";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
    {
      string ret = "CallPickUpGroupMemberGUID_CAIRS";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnCallPickUpGroupGUID(bool includeTableName = false)
    {
      string ret = "CallPickUpGroupGUID";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
    {
      string ret = "CallPickUpGroupGUID_CAIRS";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnSetButtonGUID(bool includeTableName = false)
    {
      string ret = "SetButtonGUID";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
    {
      string ret = "SetButtonGUID_CAIRS";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnCPUOptions(bool includeTableName = false)
    {
      string ret = "CPU_Options";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
    public string FnCPUOptionsCAIRS(bool includeTableName = false)
    {
      string ret = "CPU_Options_CAIRS";
      if (includeTableName) { ret = "CallPickUpGroupDataSync." + ret; }
      return ret;
    }
  }
  /// <summary>
  /// Call Pick Up Group Data Sync Table DTO (Data Transfer Object)
  /// </summary>
  [ExplicitColumns]
  [Unique.Utilities.DTO.Reflection.TableOrView("CallPickUpGroupDataSync")]
  [TableName("CallPickUpGroupDataSync"), Unique.Lib.NPoco.PrimaryKey("GUID")]
  [Serializable] 
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]    
    public  Guid GUID { get; set; }

    [Unique.Lib.NPoco.Column("SyncProjectGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SyncProjectGUID")]    
    public  Guid SyncProjectGUID { get; set; }

    /// <summary>
    /// A byte, so only 0 to 255 can be stored. What the values mean is not defined in this file.
    /// </summary>
    [Unique.Lib.NPoco.Column("Processing_State")]
    [Unique.Utilities.DTO.Reflection.Column("Processing_State")]    
    public  byte ProcessingState { get; set; }

    [Unique.Lib.NPoco.Column("Record_State")]
    [Unique.Utilities.DTO.Reflection.Column("Record_State")]    
    public  byte RecordState { get; set; }

    [Unique.Lib.NPoco.Column("Status")]
    [Unique.Utilities.DTO.Reflection.Column("Status")]    
    public  string Status { get; set; }

    /// <summary>
    /// Nullable here, unlike the non-null CallPickUpGroupGUID and SetButtonGUID columns of
    /// CallPickUpGroupMember, so a sync row may carry any subset of these references.
    /// </summary>
    [Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID")]    
    public  Nullable<Guid> CallPickUpGroupMemberGUID { get; set; }

    [Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
    [Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID_CAIRS")]    
    public  Nullable<Guid> CallPickUpGroupMemberGUIDCAIRS { get; set; }

    [Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
    [Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID")]    
    public  Nullable<Guid> CallPickUpGroupGUID { get; set; }

    [Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
    [Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID_CAIRS")]    
    public  Nullable<Guid> CallPickUpGroupGUIDCAIRS { get; set; }

    [Unique.Lib.NPoco.Column("SetButtonGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]    
    public  Nullable<Guid> SetButtonGUID { get; set; }

    [Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
    [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID_CAIRS")]    
    public  Nullable<Guid> SetButtonGUIDCAIRS { get; set; }

    [Unique.Lib.NPoco.Column("CPU_Options")]
    [Unique.Utilities.DTO.Reflection.Column("CPU_Options")]    
    public  string CPUOptions { get; set; }

    [Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
    [Unique.Utilities.DTO.Reflection.Column("CPU_Options_CAIRS")]    
    public  string CPUOptionsCAIRS { get; set; }

    /// <summary>
    /// Shallow copy. Every member is a value type, a nullable value type or an immutable string, so
    /// the copy can be changed without affecting the source.
    /// </summary>
    public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
  }
  /// <summary>
  /// Compares two DTOs field by field.
  /// </summary>
  public class Compare
  {
    /// <summary>
    /// Checks the fields in declaration order and returns false at the first difference, true only
    /// if all thirteen match. Either argument being null throws a NullReferenceException on the
    /// first access. A property added to DTOBasic is not compared until a line is added here.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // The primary key takes part in the comparison, so two rows with the same content but
      // different GUIDs do not match.
      if (first.GUID != second.GUID) return false;
      if (first.SyncProjectGUID != second.SyncProjectGUID) return false;
      if (first.ProcessingState != second.ProcessingState) return false;
      if (first.RecordState != second.RecordState) return false;
      // String == compares by value, ordinal and case-sensitive. Null equals null, but null and ""
      // differ, as do "Done" and "done".
      if (first.Status != second.Status) return false;
      // Lifted comparison on Nullable<Guid>: two nulls are equal, and null against any value
      // differs.
      if (first.CallPickUpGroupMemberGUID != second.CallPickUpGroupMemberGUID) return false;
      if (first.CallPickUpGroupMemberGUIDCAIRS != second.CallPickUpGroupMemberGUIDCAIRS) return false;
      if (first.CallPickUpGroupGUID != second.CallPickUpGroupGUID) return false;
      if (first.CallPickUpGroupGUIDCAIRS != second.CallPickUpGroupGUIDCAIRS) return false;
      if (first.SetButtonGUID != second.SetButtonGUID) return false;
      if (first.SetButtonGUIDCAIRS != second.SetButtonGUIDCAIRS) return false;
      if (first.CPUOptions != second.CPUOptions) return false;
      if (first.CPUOptionsCAIRS != second.CPUOptionsCAIRS) return false;
      return true;
    }
  }
  
  #region InstanceQueryHelper
  /// <summary>
  /// Inherits the shared table query behaviour for DTOBasic from CommonTableQuery.
  /// </summary>
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Builds a new InstanceTableQuery on every call, so callers never share a helper instance or
    /// any state it holds.
    /// </summary>
    public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
