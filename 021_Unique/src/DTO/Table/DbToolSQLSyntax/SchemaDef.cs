/*
 * DbToolSQLSyntax table and column names as constants; Query_Type keeps its underscore, so
 * FdQueryType differs from the property-style name, while RunOrder has none.
 */
namespace Unique.DTO.Table.DbToolSQLSyntax {

	public class SchemaDef {
		public const string TableOrViewName = "DbToolSQLSyntax";
		public const string FdGUID = "GUID";
		public const string FdMetaFileImportGUID = "MetaFileImportGUID";
		public const string FdStatus = "Status";
		public const string FdQueryType = "Query_Type";
		public const string FdInstance = "Instance";
		public const string FdRunOrder = "RunOrder";
		public const string FdSyntax = "Syntax";
		public const string FdMessage = "Message";
	}

}
