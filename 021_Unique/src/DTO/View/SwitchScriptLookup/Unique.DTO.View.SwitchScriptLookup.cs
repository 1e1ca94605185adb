using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
namespace Unique.DTO.View.SwitchScriptLookup
{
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
			// This must equal the TableOrView and TableName attributes on DTOBasic. This file
			// declares no SchemaDef, so these methods are its only source of column names.
			return "SwitchScriptLookup";
		}

		/// <summary>
		/// Gets SchemaName for the GUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			// The unqualified form is the bare column name: FnGUID() returns "GUID". It must stay
			// identical to the Column attribute on the matching property, or filters built from it
			// will name a column the mapping does not use.
			string schemaName="GUID";
			
			// Qualifying with the view name keeps the name unambiguous in a query that also reads
			// another view with the same column. FnGUID(true) returns "SwitchScriptLookup.GUID".
			if (includeTableName)
				schemaName = "SwitchScriptLookup.GUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SetCategory.
		/// </summary>
		public string FnSetCategory(bool includeTableName=false)
		{
			string schemaName="SetCategory";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.SetCategory";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SwitchType.
		/// </summary>
		public string FnSwitchType(bool includeTableName=false)
		{
			string schemaName="SwitchType";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.SwitchType";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the ScriptTable.
		/// </summary>
		public string FnScriptTable(bool includeTableName=false)
		{
			string schemaName="ScriptTable";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.ScriptTable";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the RelatedCAIRSTable.
		/// </summary>
		public string FnRelatedCAIRSTable(bool includeTableName=false)
		{
			string schemaName="RelatedCAIRSTable";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.RelatedCAIRSTable";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the RelatedCAIRSField.
		/// </summary>
		public string FnRelatedCAIRSField(bool includeTableName=false)
		{
			string schemaName="RelatedCAIRSField";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.RelatedCAIRSField";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Ignore_On_Changes.
		/// </summary>
		public string FnIgnoreOnChanges(bool includeTableName=false)
		{
			// The column text keeps its underscores while the method and property drop them. A
			// rename has to follow the column text, not the property name.
			string schemaName="Ignore_On_Changes";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.Ignore_On_Changes";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the RowState.
		/// </summary>
		public string FnRowState(bool includeTableName=false)
		{
			string schemaName="RowState";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.RowState";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Needs_Original_Value.
		/// </summary>
		public string FnNeedsOriginalValue(bool includeTableName=false)
		{
			// This follows the same underscore rule as Ignore_On_Changes. Both the bare and the
			// qualified string must change together with the Column attribute.
			string schemaName="Needs_Original_Value";
			
			if (includeTableName)
				schemaName = "SwitchScriptLookup.Needs_Original_Value";
				
			return schemaName;
		}
	}
	#endregion
	
	#region ********** DTOBasic ********** 
	/// <summary>
	/// Provides a strong-typed unit of data for the SwitchScriptLookup.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchScriptLookup")]
	[TableName("SwitchScriptLookup")]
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
		/// Gets or sets SetCategory.
		/// </summary>
		[Unique.Lib.NPoco.Column("SetCategory")]
		[Unique.Utilities.DTO.Reflection.Column("SetCategory")]
		public byte? SetCategory { get;set; }
		/// <summary>
		/// Gets or sets SwitchType.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchType")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchType")]
		public byte? SwitchType { get;set; }
		/// <summary>
		/// Gets or sets ScriptTable.
		/// </summary>
		[Unique.Lib.NPoco.Column("ScriptTable")]
		[Unique.Utilities.DTO.Reflection.Column("ScriptTable")]
		public string ScriptTable { get;set; }
		/// <summary>
		/// Gets or sets RelatedCAIRSTable.
		/// </summary>
		[Unique.Lib.NPoco.Column("RelatedCAIRSTable")]
		[Unique.Utilities.DTO.Reflection.Column("RelatedCAIRSTable")]
		public string RelatedCAIRSTable { get;set; }
		/// <summary>
		/// Gets or sets RelatedCAIRSField.
		/// </summary>
		[Unique.Lib.NPoco.Column("RelatedCAIRSField")]
		[Unique.Utilities.DTO.Reflection.Column("RelatedCAIRSField")]
		public string RelatedCAIRSField { get;set; }
		/// <summary>
		/// Gets or sets IgnoreOnChanges.
		/// </summary>
		[Unique.Lib.NPoco.Column("Ignore_On_Changes")]
		[Unique.Utilities.DTO.Reflection.Column("Ignore_On_Changes")]
		public bool? IgnoreOnChanges { get;set; }
		/// <summary>
		/// Gets or sets RowState.
		/// </summary>
		[Unique.Lib.NPoco.Column("RowState")]
		[Unique.Utilities.DTO.Reflection.Column("RowState")]
		public byte? RowState { get;set; }
		/// <summary>
		/// Gets or sets NeedsOriginalValue.
		/// </summary>
		[Unique.Lib.NPoco.Column("Needs_Original_Value")]
		[Unique.Utilities.DTO.Reflection.Column("Needs_Original_Value")]
		public bool? NeedsOriginalValue { get;set; }
		#endregion
		
		#region ********** Copy ********** 
		/// <summary>
		/// Returns shallow copy of this DTOBasic object
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every property. All of them are value types, nullable value
			// types or immutable strings, so the copy shares no mutable state with the original.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion
	
	/// <summary>
	/// Provides a strong-typed DTO command query for the SwitchScriptLookup.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
