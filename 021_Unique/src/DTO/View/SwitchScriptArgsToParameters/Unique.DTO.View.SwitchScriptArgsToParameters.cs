using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
namespace Unique.DTO.View.SwitchScriptArgsToParameters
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
		public const string TableOrViewName = "SwitchScriptArgsToParameters";
		/// <summary>
		/// GUID field
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// SwitchScriptActnAssocGUID field
		/// </summary>
		public const string FdSwitchScriptActnAssocGUID = "SwitchScriptActnAssocGUID";
		/// <summary>
		/// ScriptGUID field
		/// </summary>
		public const string FdScriptGUID = "ScriptGUID";
		/// <summary>
		/// ParameterName field
		/// </summary>
		public const string FdParameterName = "Parameter_Name";
		/// <summary>
		/// RelatedField field
		/// </summary>
		public const string FdRelatedField = "Related_Field";
		/// <summary>
		/// SortPosition field
		/// </summary>
		public const string FdSortPosition = "SortPosition";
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
			// This must equal SchemaDef.TableOrViewName and the attributes on DTOBasic. The
			// qualified strings below embed it literally.
			return "SwitchScriptArgsToParameters";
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
				schemaName = "SwitchScriptArgsToParameters.GUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SwitchScriptActnAssocGUID.
		/// </summary>
		public string FnSwitchScriptActnAssocGUID(bool includeTableName=false)
		{
			// SwitchScriptActnAssocGUID keeps its abbreviated spelling in the column, the constant
			// and this method alike. It maps to a non-nullable Guid.
			string schemaName="SwitchScriptActnAssocGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptArgsToParameters.SwitchScriptActnAssocGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the ScriptGUID.
		/// </summary>
		public string FnScriptGUID(bool includeTableName=false)
		{
			string schemaName="ScriptGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptArgsToParameters.ScriptGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Parameter_Name.
		/// </summary>
		public string FnParameterName(bool includeTableName=false)
		{
			// The column is Parameter_Name. SwitchScriptHistoryDetail and
			// SwitchRequestParameterDetailed use the same text, so a query joining them needs
			// includeTableName true.
			string schemaName="Parameter_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptArgsToParameters.Parameter_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Related_Field.
		/// </summary>
		public string FnRelatedField(bool includeTableName=false)
		{
			string schemaName="Related_Field";
			
			if (includeTableName)
				schemaName = "SwitchScriptArgsToParameters.Related_Field";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SortPosition.
		/// </summary>
		public string FnSortPosition(bool includeTableName=false)
		{
			// SortPosition maps to a non-nullable int, so every record carries a position. With
			// includeTableName true this returns "SwitchScriptArgsToParameters.SortPosition".
			string schemaName="SortPosition";
			
			if (includeTableName)
				schemaName = "SwitchScriptArgsToParameters.SortPosition";
				
			return schemaName;
		}
	}
	#endregion
	
	#region ********** DTOBasic ********** 
	/// <summary>
	/// Provides a strong-typed unit of data for the SwitchScriptArgsToParameters.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchScriptArgsToParameters")]
	[TableName("SwitchScriptArgsToParameters")]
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
		/// Gets or sets SwitchScriptActnAssocGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchScriptActnAssocGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchScriptActnAssocGUID")]
		public Guid SwitchScriptActnAssocGUID { get;set; }
		/// <summary>
		/// Gets or sets ScriptGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("ScriptGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ScriptGUID")]
		public Guid ScriptGUID { get;set; }
		/// <summary>
		/// Gets or sets ParameterName.
		/// </summary>
		[Unique.Lib.NPoco.Column("Parameter_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Parameter_Name")]
		public string ParameterName { get;set; }
		/// <summary>
		/// Gets or sets RelatedField.
		/// </summary>
		[Unique.Lib.NPoco.Column("Related_Field")]
		[Unique.Utilities.DTO.Reflection.Column("Related_Field")]
		public string RelatedField { get;set; }
		/// <summary>
		/// Gets or sets SortPosition.
		/// </summary>
		[Unique.Lib.NPoco.Column("SortPosition")]
		[Unique.Utilities.DTO.Reflection.Column("SortPosition")]
		public int SortPosition { get;set; }
		#endregion
		
		#region ********** Copy ********** 
		/// <summary>
		/// Returns shallow copy of this DTOBasic object
		/// </summary>
		public DTOBasic Copy()
		{
			// This is a shallow copy. The Guid, int and string properties share nothing mutable
			// with the original.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion
	
	/// <summary>
	/// Provides a strong-typed DTO command query for the SwitchScriptArgsToParameters.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
