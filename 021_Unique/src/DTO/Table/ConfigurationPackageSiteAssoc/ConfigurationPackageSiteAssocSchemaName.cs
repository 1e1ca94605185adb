/*
 * Names the ConfigurationPackageSiteAssoc table and its three columns. It also exposes them
 * through IClsSiteAssociationSchema, so shared site-association code can work on this table
 * without knowing its column names.
 */
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.ConfigurationPackageSiteAssoc
{
	public class SchemaName : IClsSiteAssociationSchema
	{
		/// <summary>
		/// Explicit interface members can be reached only through an IClsSiteAssociationSchema
		/// reference. Each passes false, so they return names without the table prefix.
		/// </summary>
		string IClsSiteAssociationSchema.TableName                  => TableOrViewName();
		/// <summary>
		/// The record column is PackageGUID, not the row's own GUID key, so the interface points at
		/// the package rather than the primary key.
		/// </summary>
		string IClsSiteAssociationSchema.RecordGuidFieldName         => FnPackageGUID(false);
		string IClsSiteAssociationSchema.SiteGuidFieldName           => FnSiteGUID(false);
		
		public string TableOrViewName()		                  => "ConfigurationPackageSiteAssoc";
		public string FnGUID(bool includeTableName = false)         { var columnName = "GUID";            if (includeTableName) { columnName = "ConfigurationPackageSiteAssoc." + columnName; } return columnName; }
		public string FnPackageGUID(bool includeTableName = false)  { var columnName = "PackageGUID";     if (includeTableName) { columnName = "ConfigurationPackageSiteAssoc." + columnName; } return columnName; }
		public string FnSiteGUID(bool includeTableName = false)     { var columnName = "SiteGUID";        if (includeTableName) { columnName = "ConfigurationPackageSiteAssoc." + columnName; } return columnName; }
	}
	
	public class SchemaDef
	{
		public const string TableOrViewName		= "ConfigurationPackageSiteAssoc";
		public const string FdGUID			= "GUID";
		public const string FdPackageGUID		= "PackageGUID";
		public const string FdSiteGUID			= "SiteGUID";
	}
}
