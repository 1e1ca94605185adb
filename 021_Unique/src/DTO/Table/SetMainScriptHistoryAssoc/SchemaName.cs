/*
 * Returns the SetMainScriptHistoryAssoc table name and its two column names, qualified with
 * "SetMainScriptHistoryAssoc." only when includeTableName is true.
 */
namespace Unique.DTO.Table.SetMainScriptHistoryAssoc {

public class SchemaName {
	public string TableOrViewName()
       {
           return "SetMainScriptHistoryAssoc";
       }
	
	/// <summary>
	/// SetMainGUID appears in several tables, so qualify it in joins:
	/// "SetMainScriptHistoryAssoc.SetMainGUID".
	/// </summary>
	public string FnSetMainGUID( bool includeTableName = false )
	{
		string fieldName = "SetMainGUID";
		if ( includeTableName )
		{
			fieldName = "SetMainScriptHistoryAssoc" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnRequestGUID( bool includeTableName = false )
	{
		string fieldName = "RequestGUID";
		if ( includeTableName )
		{
			fieldName = "SetMainScriptHistoryAssoc" + "." + fieldName;
		}
		return fieldName;
	}
}
}
