/*
 * Constant table and column names for SetMainScriptHistoryAssoc, equal to the unqualified results
 * of SchemaName.
 */
namespace Unique.DTO.Table.SetMainScriptHistoryAssoc {

public class SchemaDef
{
	public const string TableOrViewName = "SetMainScriptHistoryAssoc";
	public const string FdSetMainGUID = "SetMainGUID";
	public const string FdRequestGUID = "RequestGUID";
}
}
