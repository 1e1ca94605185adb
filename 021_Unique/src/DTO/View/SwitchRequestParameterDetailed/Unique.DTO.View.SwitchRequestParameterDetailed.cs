using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.SwitchRequestParameterDetailed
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
		public const string TableOrViewName = "SwitchRequestParameterDetailed";
		/// <summary>
		/// RequestGUID field
		/// </summary>
		public const string FdRequestGUID = "RequestGUID";
		/// <summary>
		/// ParameterName field
		/// </summary>
		public const string FdParameterName = "Parameter_Name";
		/// <summary>
		/// ParameterValue field
		/// </summary>
		public const string FdParameterValue = "Parameter_Value";
		/// <summary>
		/// SortOrder field
		/// </summary>
		public const string FdSortOrder = "SortOrder";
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
			// This must equal SchemaDef.TableOrViewName. The qualified strings below repeat it
			// literally.
			return "SwitchRequestParameterDetailed";
		}

		/// <summary>
		/// Gets SchemaName for the RequestGUID.
		/// </summary>
		public string FnRequestGUID(bool includeTableName=false)
		{
			// This view has no GUID column, and RequestGUID is its first listed field. With
			// includeTableName true this returns "SwitchRequestParameterDetailed.RequestGUID".
			string schemaName="RequestGUID";
			
			if (includeTableName)
				schemaName = "SwitchRequestParameterDetailed.RequestGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Parameter_Name.
		/// </summary>
		public string FnParameterName(bool includeTableName=false)
		{
			string schemaName="Parameter_Name";
			
			if (includeTableName)
				schemaName = "SwitchRequestParameterDetailed.Parameter_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Parameter_Value.
		/// </summary>
		public string FnParameterValue(bool includeTableName=false)
		{
			string schemaName="Parameter_Value";
			
			if (includeTableName)
				schemaName = "SwitchRequestParameterDetailed.Parameter_Value";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SortOrder.
		/// </summary>
		public string FnSortOrder(bool includeTableName=false)
		{
			// The column is SortOrder, whereas SwitchScriptArgsToParameters names its ordering
			// column SortPosition.
			string schemaName="SortOrder";
			
			if (includeTableName)
				schemaName = "SwitchRequestParameterDetailed.SortOrder";
				
			return schemaName;
		}
	}
	#endregion
}
