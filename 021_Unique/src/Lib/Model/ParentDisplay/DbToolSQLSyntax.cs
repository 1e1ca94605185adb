/*
 * Subclass of Display.DbToolSQLSyntax that adds no members, only the ExplicitColumns and
 * DisplayModel attributes.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DbToolSQLSyntax : Display.DbToolSQLSyntax
	{
		public DbToolSQLSyntax()
		{
		}
	}
}
