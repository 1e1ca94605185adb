/*
 * Holds one row of the SwitchSyncLog table, mapped through two parallel attribute sets: the NPoco
 * ones and the Utilities reflection ones. Each pair names the same column, which must also match
 * SchemaDef. DateTime maps to Date_Time and SyncParameters maps to Sync_Parameters, while every
 * other column keeps its property name. GUID is the primary key in both sets.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using System;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncLog
{
    /// <summary>
    /// ExplicitColumns leaves any property without a Column attribute unmapped, so a new property
    /// needs both attributes with one shared column name.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncLog")]
    [Unique.Lib.NPoco.TableName("SwitchSyncLog")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField 
	{
	    //  GUID
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    public System.Guid GUID {get;set;}
	    //  SwitchGUID
        [Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
	    public System.Guid SwitchGUID {get;set;}
	    //  SwitchType
		[Unique.Utilities.DTO.Reflection.Column("SwitchType")]
        [Column("SwitchType")]
	    public byte SwitchType {get; set;}
	    //  Type
		[Unique.Utilities.DTO.Reflection.Column("SyncType")]
        [Column("SyncType")]
	    public byte SyncType {get; set;}
	    //  RequestID
		[Unique.Utilities.DTO.Reflection.Column("RequestID")]
        [Column("RequestID")]
	    public System.Guid? RequestID {get; set;}
	    //  Status
        [Column("SyncStatus")]
        [Unique.Utilities.DTO.Reflection.Column("SyncStatus")]
	    public int? SyncStatus {get;set;}
	    //  Details
        [Column("SyncDetails")]
        [Unique.Utilities.DTO.Reflection.Column("SyncDetails")]
	    public string SyncDetails {get;set;}
	    //  DateTime
        [Column("Date_Time")]
        [Unique.Utilities.DTO.Reflection.Column("Date_Time")]
	    public System.DateTime DateTime {get;set;}
	    //  RecordsOutofSync
        [Column("RecordsOutofSync")]
        [Unique.Utilities.DTO.Reflection.Column("RecordsOutofSync")]
	    public int? RecordsOutofSync {get;set;}
	    //  SyncProjectGUID
        [Column("SyncProjectGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SyncProjectGUID")]
	    public System.Guid? SyncProjectGUID {get;set;}
	    //  SyncParameters
        [Column("Sync_Parameters")]
        [Unique.Utilities.DTO.Reflection.Column("Sync_Parameters")]
	    public string SyncParameters {get;set;}
    	/// <summary>
    	/// Makes a shallow copy via MemberwiseClone. All members are value types, nullable value
    	/// types or immutable strings, so edits to the copy do not reach the original.
    	/// </summary>
    	public DTOBasic Copy()
    	{
    		return (DTOBasic)this.MemberwiseClone();
    	}
	}
}
