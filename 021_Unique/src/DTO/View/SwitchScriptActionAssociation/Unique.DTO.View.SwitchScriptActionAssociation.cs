using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
namespace Unique.DTO.View.SwitchScriptActionAssociation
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
		public const string TableOrViewName = "SwitchScriptActionAssociation";
		/// <summary>
		/// GUID field
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// ScriptName field
		/// </summary>
		public const string FdScriptName = "Script_Name";
		/// <summary>
		/// SwitchActionGUID field
		/// </summary>
		public const string FdSwitchActionGUID = "SwitchActionGUID";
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
			// This must equal SchemaDef.TableOrViewName and the attributes on DTOBasic.
			return "SwitchScriptActionAssociation";
		}

		/// <summary>
		/// Gets SchemaName for the GUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			// Unqualified, this returns "GUID". It must stay identical to SchemaDef.FdGUID and the
			// Column attribute.
			string schemaName="GUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptActionAssociation.GUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Script_Name.
		/// </summary>
		public string FnScriptName(bool includeTableName=false)
		{
			// Script_Name also appears in the lookup, history and association views. With
			// includeTableName true this returns "SwitchScriptActionAssociation.Script_Name".
			string schemaName="Script_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptActionAssociation.Script_Name";
				
			return schemaName;
		}
		/// <summary>
		/// Gets SchemaName for the SwitchActionGUID.
		/// </summary>
		public string FnSwitchActionGUID(bool includeTableName=false)
		{
			// SwitchActionGUID maps to a non-nullable Guid on DTOBasic.
			string schemaName="SwitchActionGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptActionAssociation.SwitchActionGUID";
				
			return schemaName;
		}
	}
	#endregion
	
	#region ********** DTOBasic ********** 
	/// <summary>
	/// Provides a strong-typed unit of data for the SwitchScriptActionAssociation.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchScriptActionAssociation")]
	[TableName("SwitchScriptActionAssociation")]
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
		/// Gets or sets ScriptName.
		/// </summary>
		[Unique.Lib.NPoco.Column("Script_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Script_Name")]
		public string ScriptName { get;set; }
		/// <summary>
		/// Gets or sets SwitchActionGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchActionGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchActionGUID")]
		public Guid SwitchActionGUID { get;set; }
		#endregion
		
		#region ********** Copy ********** 
		/// <summary>
		/// Returns shallow copy of this DTOBasic object
		/// </summary>
		public DTOBasic Copy()
		{
			// This is a shallow copy. Guid values copy by value and the string is immutable.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion
	
	/// <summary>
	/// Provides a strong-typed DTO command query for the SwitchScriptActionAssociation.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
