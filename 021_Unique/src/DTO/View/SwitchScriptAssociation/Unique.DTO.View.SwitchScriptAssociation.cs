using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
namespace Unique.DTO.View.SwitchScriptAssociation
{
	#region ********** SchemaDef ********** 
	/// <summary>
	/// Provides strongly-typed strings to identity field in Schema.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table name
		/// </summary>
		public const string TableOrViewName = "SwitchScriptAssociation";
		/// <summary>
		/// GUID field
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// ScriptAssocGUID field
		/// </summary>
		public const string FdScriptAssocGUID = "ScriptAssocGUID";
		/// <summary>
		/// SwitchType field
		/// </summary>
		public const string FdSwitchType = "SwitchType";
		/// <summary>
		/// ScriptCategory field
		/// </summary>
		public const string FdScriptCategory = "Script_Category";
		/// <summary>
		/// ScriptName field
		/// </summary>
		public const string FdScriptName = "Script_Name";
		/// <summary>
		/// WorkOrderRunTime field
		/// </summary>
		public const string FdWorkOrderRunTime = "WorkOrderRunTime";
		/// <summary>
		/// RunFromWorkCenterGUID field
		/// </summary>
		public const string FdRunFromWorkCenterGUID = "RunFromWorkCenterGUID";
		/// <summary>
		/// IsAssigned field
		/// </summary>
		public const string FdIsAssigned = "IsAssigned";
	}
	#endregion
	
	#region ********** SchemaName ********** 
	/// <summary>
	/// Provides strongly-typed field names for the Schema.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Gets SchemaName for the table or view.
		/// </summary>
		public string TableOrViewName()
		{
			// This must equal SchemaDef.TableOrViewName and the TableOrView and TableName
			// attributes on DTOBasic. The qualified strings repeat it literally.
			return "SwitchScriptAssociation";
		}

		/// <summary>
		/// Gets SchemaName for the GUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			// This returns the bare column, for example "GUID". It must stay identical to
			// SchemaDef.FdGUID and the Column attribute.
			string schemaName="GUID";
			
			// With includeTableName true this returns "SwitchScriptAssociation.GUID". Script_Name
			// and SwitchType also appear in other script views, so joins need the prefix.
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.GUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the ScriptAssocGUID.
		/// </summary>
		public string FnScriptAssocGUID(bool includeTableName=false)
		{
			// ScriptAssocGUID and RunFromWorkCenterGUID map to Guid?, so unlike GUID they can be
			// null on the record.
			string schemaName="ScriptAssocGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.ScriptAssocGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SwitchType.
		/// </summary>
		public string FnSwitchType(bool includeTableName=false)
		{
			string schemaName="SwitchType";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.SwitchType";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Script_Category.
		/// </summary>
		public string FnScriptCategory(bool includeTableName=false)
		{
			// The column is Script_Category with an underscore, while the method and property are
			// ScriptCategory.
			string schemaName="Script_Category";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.Script_Category";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Script_Name.
		/// </summary>
		public string FnScriptName(bool includeTableName=false)
		{
			string schemaName="Script_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.Script_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the WorkOrderRunTime.
		/// </summary>
		public string FnWorkOrderRunTime(bool includeTableName=false)
		{
			// WorkOrderRunTime maps to byte?, so it is a small numeric value or null, not a time
			// value.
			string schemaName="WorkOrderRunTime";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.WorkOrderRunTime";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the RunFromWorkCenterGUID.
		/// </summary>
		public string FnRunFromWorkCenterGUID(bool includeTableName=false)
		{
			string schemaName="RunFromWorkCenterGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.RunFromWorkCenterGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the IsAssigned.
		/// </summary>
		public string FnIsAssigned(bool includeTableName=false)
		{
			// IsAssigned maps to int?, not bool?, so filters on this column compare numbers.
			string schemaName="IsAssigned";
			
			if (includeTableName)
				schemaName = "SwitchScriptAssociation.IsAssigned";
				
			return schemaName;
		}
	}
	#endregion
	
	#region ********** DTOBasic ********** 
	/// <summary>
	/// Provides a strong-typed unit of data for the SwitchScriptAssociation.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchScriptAssociation")]
	[TableName("SwitchScriptAssociation")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region ********** Properties ********** 
		/// <summary>
		/// Gets or sets GUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get;set; }
		/// <summary>
		/// Gets or sets ScriptAssocGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("ScriptAssocGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ScriptAssocGUID")]
		public Guid? ScriptAssocGUID { get;set; }
		/// <summary>
		/// Gets or sets SwitchType.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchType")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchType")]
		public byte? SwitchType { get;set; }
		/// <summary>
		/// Gets or sets ScriptCategory.
		/// </summary>
		[Unique.Lib.NPoco.Column("Script_Category")]
		[Unique.Utilities.DTO.Reflection.Column("Script_Category")]
		public string ScriptCategory { get;set; }
		/// <summary>
		/// Gets or sets ScriptName.
		/// </summary>
		[Unique.Lib.NPoco.Column("Script_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Script_Name")]
		public string ScriptName { get;set; }
		/// <summary>
		/// Gets or sets WorkOrderRunTime.
		/// </summary>
		[Unique.Lib.NPoco.Column("WorkOrderRunTime")]
		[Unique.Utilities.DTO.Reflection.Column("WorkOrderRunTime")]
		public byte? WorkOrderRunTime { get;set; }
		/// <summary>
		/// Gets or sets RunFromWorkCenterGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("RunFromWorkCenterGUID")]
		[Unique.Utilities.DTO.Reflection.Column("RunFromWorkCenterGUID")]
		public Guid? RunFromWorkCenterGUID { get;set; }
		/// <summary>
		/// Gets or sets IsAssigned.
		/// </summary>
		[Unique.Lib.NPoco.Column("IsAssigned")]
		[Unique.Utilities.DTO.Reflection.Column("IsAssigned")]
		public int? IsAssigned { get;set; }
		#endregion
		
		#region ********** Copy ********** 
		/// <summary>
		/// Returns shallow copy of this DTOBasic object
		/// </summary>
		public DTOBasic Copy()
		{
			// This is a shallow copy. All properties are value types, nullable value types or
			// strings, so nothing mutable is shared.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion
	
	/// <summary>
	/// Provides a strong-typed DTO command query for the SwitchScriptAssociation.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
