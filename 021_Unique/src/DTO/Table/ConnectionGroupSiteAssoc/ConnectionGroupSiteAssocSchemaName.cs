/*
 * Names the ConnectionGroupSiteAssoc table and its columns. It exposes them through
 * IClsSiteAssociationSchema, so code can handle every site-association table the same way.
 */
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.ConnectionGroupSiteAssoc
{
	public class SchemaName : IClsSiteAssociationSchema
	{
		/// <summary>
		/// These explicit implementations can be reached only through the interface. Each passes
		/// false, so the names come back without the table prefix.
		/// </summary>
		string IClsSiteAssociationSchema.TableName                  => TableOrViewName();
		/// <summary>
		/// The record column is ConnectionGroupGUID, not the row's own GUID key.
		/// </summary>
		string IClsSiteAssociationSchema.RecordGuidFieldName         => FnConnectionGroupGUID(false);
		string IClsSiteAssociationSchema.SiteGuidFieldName           => FnSiteGUID(false);
		
		public string TableOrViewName()		                  => "ConnectionGroupSiteAssoc";
		public string FnGUID(bool includeTableName = false)         { var columnName = "GUID";            if (includeTableName) { columnName = "ConnectionGroupSiteAssoc." + columnName; } return columnName; }
		public string FnConnectionGroupGUID(bool includeTableName = false) { var columnName = "ConnectionGroupGUID"; if (includeTableName) { columnName = "ConnectionGroupSiteAssoc." + columnName; } return columnName; }
		public string FnSiteGUID(bool includeTableName = false)     { var columnName = "SiteGUID";        if (includeTableName) { columnName = "ConnectionGroupSiteAssoc." + columnName; } return columnName; }
	}
	
	public class SchemaDef
	{
		public const string TableOrViewName		= "ConnectionGroupSiteAssoc";
		public const string FdGUID			= "GUID";
		public const string FdConnectionGroupGUID	= "ConnectionGroupGUID";
		public const string FdSiteGUID			= "SiteGUID";
	}
}
