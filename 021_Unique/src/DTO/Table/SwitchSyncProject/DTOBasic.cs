/*
 * Holds one row of the SwitchSyncProject table. Each property is tagged twice with the same column
 * name, once for the NPoco mapper and once for the Utilities reflection layer. Three columns
 * differ from their property names: ComparisonType maps to Comparison_Type, EndOfLineCharacters to
 * End_Of_Line_Characters, and UseAdvancedSyncOptions to Use_Advanced_Sync_Options. GUID is the
 * primary key in both attribute sets.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using System;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncProject
{
    /// <summary>
    /// With ExplicitColumns, only properties carrying a Column attribute are mapped, so a new
    /// property needs both Column attributes with one shared name. SwitchType and Action are int
    /// here, unlike the byte SwitchType of the log tables.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncProject")]
    [Unique.Lib.NPoco.TableName("SwitchSyncProject")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField 
	{
	    //  GUID
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    public System.Guid GUID {get;set;}
	    //  ProjectName
        [Column("ProjectName")]
        [Unique.Utilities.DTO.Reflection.Column("ProjectName")]
	    public string ProjectName {get;set;}
	    //  SwitchGUID
        [Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
	    public System.Guid SwitchGUID {get;set;}
	    //  SwitchType
        [Column("SwitchType")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
	    public int SwitchType {get;set;}
	    //  ScriptGUID
        [Column("ScriptGUID")]
        [Unique.Utilities.DTO.Reflection.Column("ScriptGUID")]
	    public System.Guid? ScriptGUID {get;set;}
	    //  Action
        [Column("Action")]
        [Unique.Utilities.DTO.Reflection.Column("Action")]
	    public int Action {get;set;}
	    //  AutoUpdate
        [Column("AutoUpdate")]
        [Unique.Utilities.DTO.Reflection.Column("AutoUpdate")]
	    public bool AutoUpdate {get;set;}
	    //  SingleRecordSync
        [Column("SingleRecordSync")]
        [Unique.Utilities.DTO.Reflection.Column("SingleRecordSync")]
	    public bool? SingleRecordSync {get;set;}
	    //  Description
        [Column("Description")]
        [Unique.Utilities.DTO.Reflection.Column("Description")]
	    public string Description {get;set;}
	    //  Comparison_Type
        [Column("Comparison_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Comparison_Type")]
	    public byte ComparisonType {get;set;}
	    //  End_Of_Line_Characters
        [Column("End_Of_Line_Characters")]
        [Unique.Utilities.DTO.Reflection.Column("End_Of_Line_Characters")]
	    public byte EndOfLineCharacters {get;set;}
	    //  Use_Advanced_Sync_Options
        [Column("Use_Advanced_Sync_Options")]
        [Unique.Utilities.DTO.Reflection.Column("Use_Advanced_Sync_Options")]
	    public bool UseAdvancedSyncOptions {get;set;}
    	/// <summary>
    	/// Makes a shallow copy via MemberwiseClone. Every member is a value type, a nullable value
    	/// type or an immutable string, so the copy shares nothing mutable with the original.
    	/// </summary>
    	public DTOBasic Copy()
    	{
    		return (DTOBasic)this.MemberwiseClone();
    	}
	}
}
