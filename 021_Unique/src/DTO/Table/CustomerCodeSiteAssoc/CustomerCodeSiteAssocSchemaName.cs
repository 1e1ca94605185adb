/*
 * Names the CustomerCodeSiteAssoc table and its columns, and publishes them through
 * IClsSiteAssociationSchema so generic site-association code can query the table.
 */
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.CustomerCodeSiteAssoc
{
	public class SchemaName : IClsSiteAssociationSchema
	{
		/// <summary>
		/// These three members exist only on the interface, not on the class's public surface, and
		/// they return bare column names.
		/// </summary>
		string IClsSiteAssociationSchema.TableName                  => TableOrViewName();
		/// <summary>
		/// CustomerCodeGUID is reported as the record column; the interface does not expose the
		/// row's own GUID key.
		/// </summary>
		string IClsSiteAssociationSchema.RecordGuidFieldName         => FnCustomerCodeGUID(false);
		string IClsSiteAssociationSchema.SiteGuidFieldName           => FnSiteGUID(false);
		
		public string TableOrViewName()		                  => "CustomerCodeSiteAssoc";
		public string FnGUID(bool includeTableName = false)         { var columnName = "GUID";            if (includeTableName) { columnName = "CustomerCodeSiteAssoc." + columnName; } return columnName; }
		public string FnCustomerCodeGUID(bool includeTableName = false) { var columnName = "CustomerCodeGUID"; if (includeTableName) { columnName = "CustomerCodeSiteAssoc." + columnName; } return columnName; }
		public string FnSiteGUID(bool includeTableName = false)     { var columnName = "SiteGUID";        if (includeTableName) { columnName = "CustomerCodeSiteAssoc." + columnName; } return columnName; }
	}
	
	public class SchemaDef
	{
		public const string TableOrViewName		= "CustomerCodeSiteAssoc";
		public const string FdGUID			= "GUID";
		public const string FdCustomerCodeGUID		= "CustomerCodeGUID";
		public const string FdSiteGUID			= "SiteGUID";
	}
}
