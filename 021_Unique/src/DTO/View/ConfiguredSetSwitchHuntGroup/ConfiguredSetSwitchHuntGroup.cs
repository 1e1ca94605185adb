/*
 * Describes the ConfiguredSetSwitchHuntGroup table or view in three ways. SchemaDef holds its name
 * and column names as constants. SchemaName returns the same strings from methods that can add the
 * table prefix. DTOBasic maps one row onto typed properties, and Query binds DTOBasic to
 * CommonQuery.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetSwitchHuntGroup
{
	/// <summary>
	/// Each literal here is repeated in SchemaName and in DTOBasic's attributes, so renaming a
	/// column means changing all three places.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "ConfiguredSetSwitchHuntGroup";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
		public const string FdDirectoryNumber = "Directory_Number";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "ConfiguredSetSwitchHuntGroup";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string res = "GUID";
			if(includeTableName) res = "ConfiguredSetSwitchHuntGroup." + res;
			return res;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string res = "SwitchGUID";
			if(includeTableName) res = "ConfiguredSetSwitchHuntGroup." + res;
			return res;
		}
		public string FnSwitchHuntGroup(bool includeTableName = false)
		{
			string res = "Switch_Hunt_Group";
			// FnSwitchHuntGroup(true), for instance, returns
			// "ConfiguredSetSwitchHuntGroup.Switch_Hunt_Group", while the default false gives the
			// bare column name.
			if(includeTableName) res = "ConfiguredSetSwitchHuntGroup." + res;
			return res;
		}
		public string FnDirectoryNumber(bool includeTableName = false)
		{
			string res = "Directory_Number";
			if(includeTableName) res = "ConfiguredSetSwitchHuntGroup." + res;
			return res;
		}
	}
	/// <summary>
	/// Each property carries two Column attributes naming the same column, one for each mapping
	/// library. ExplicitColumns keeps NPoco from mapping properties that are not so marked.
	/// </summary>
	[Serializable]
	[TableOrView("ConfiguredSetSwitchHuntGroup")]
	[TableName("ConfiguredSetSwitchHuntGroup")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField 
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]	
		public Guid  GUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]	
		public Guid?  SwitchGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Switch_Hunt_Group")]
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group")]	
		public string  SwitchHuntGroup { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]	
		public string  DirectoryNumber { get; set; }
		
		public DTOBasic Copy()
		{
			// MemberwiseClone is shallow, but every property here is a Guid, nullable Guid or
			// string, so the copy shares nothing mutable with its source.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
