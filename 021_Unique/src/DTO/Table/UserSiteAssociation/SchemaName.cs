/*
 * Supplies the UserSiteAssociation table and column names, either bare or prefixed with the table
 * name and a dot, and hands three of them to a site-association schema interface.
 */
using Unique.CAIRS.Common.Schema.Interfaces;


namespace Unique.DTO.Table.UserSiteAssociation
{
	public class SchemaName : IClsSiteAssociationSchema
	{
		string IClsSiteAssociationSchema.TableName { get { return TableOrViewName(); } }
		/// <summary>
		/// Reachable only through the interface, this returns the bare UserGUID column, so the
		/// record key is the user and not the row's own GUID.
		/// </summary>
		string IClsSiteAssociationSchema.RecordGuidFieldName { get { return FnUserGUID(); } }
		string IClsSiteAssociationSchema.SiteGuidFieldName { get { return FnSiteGUID(); } } 
		public string TableOrViewName() { return "UserSiteAssociation"; }

		public string FnGUID(bool includeTableName=false) 
		{
			string fieldName = "GUID";
			if (includeTableName) { fieldName = "UserSiteAssociation." + fieldName; }
			return fieldName;
		}
		
		public string FnUserGUID(bool includeTableName=false) 
		{
			string fieldName = "UserGUID";
			if (includeTableName) { fieldName = "UserSiteAssociation." + fieldName; }
			return fieldName;
		}
		
		public string FnSiteGUID(bool includeTableName=false) 
		{
			string fieldName = "SiteGUID";
			if (includeTableName) { fieldName = "UserSiteAssociation." + fieldName; }
			return fieldName;
		}
	}
	
}
