/*
 * Holds one row of the SwitchSyncHistory table as a plain object. Each property carries two column
 * attributes, one for the NPoco mapper and one for the Utilities reflection layer, and both must
 * name the same column as SchemaDef. Columns with underscores differ from their property names;
 * for example, StartDate maps to Start_Date. GUID is the primary key in both attribute sets.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using System;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncHistory
{
    /// <summary>
    /// Under ExplicitColumns a property without a Column attribute is not mapped, so a new property
    /// needs both Column attributes carrying one shared name.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncHistory")]
    [Unique.Lib.NPoco.TableName("SwitchSyncHistory")]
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
	    //  StartDate
        [Column("Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Start_Date")]
	    public System.DateTime StartDate {get;set;}
	    //  EndDate
        [Column("End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("End_Date")]
	    public System.DateTime? EndDate {get;set;}
	    //  StatusValue
        [Column("Status_Value")]
        [Unique.Utilities.DTO.Reflection.Column("Status_Value")]
	    public byte StatusValue {get;set;}
	    //  StatusMessage
        [Column("Status_Message")]
        [Unique.Utilities.DTO.Reflection.Column("Status_Message")]
	    public string StatusMessage {get;set;}
	    //  SyncScope
        [Column("Sync_Scope")]
        [Unique.Utilities.DTO.Reflection.Column("Sync_Scope")]
	    public byte SyncScope {get;set;}
	    //  SyncLocalChanges
        [Column("Sync_Local_Changes")]
        [Unique.Utilities.DTO.Reflection.Column("Sync_Local_Changes")]
	    public bool SyncLocalChanges {get;set;}
	    //  SyncSwitchChanges
        [Column("Sync_Switch_Changes")]
        [Unique.Utilities.DTO.Reflection.Column("Sync_Switch_Changes")]
	    public bool SyncSwitchChanges {get;set;}
    	/// <summary>
    	/// Makes a shallow copy. Every member is a value type, a nullable value type or an
    	/// immutable string, so changing the copy never changes the original.
    	/// </summary>
    	public DTOBasic Copy()
    	{
    		return (DTOBasic)this.MemberwiseClone();
    	}
	}
}
