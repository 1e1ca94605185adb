/*
 * Supplies the UserOrgAssociation table and column names as strings, either bare or prefixed with
 * the table name and a dot, and hands three of them to an organization-association schema
 * interface.
 */
using Unique.CAIRS.Common.Schema.Interfaces;


namespace Unique.DTO.Table.UserOrgAssociation
{
	public class SchemaName : IClsOrganizationAssociationSchema
	{
		string IClsOrganizationAssociationSchema.TableName { get { return TableOrViewName(); } }
		/// <summary>
		/// These explicit interface members are reachable only through the interface; each calls an
		/// Fn method with its default false, so it returns a bare name, and the record key given
		/// here is UserGUID, not the row's own GUID.
		/// </summary>
		string IClsOrganizationAssociationSchema.RecordGuidFieldName { get { return FnUserGUID(); } }
		string IClsOrganizationAssociationSchema.OrganizationGuidFieldName { get { return FnOrgGUID(); } } 
		public string TableOrViewName() { return "UserOrgAssociation"; }

		public string FnGUID(bool includeTableName=false) 
		{
			string fieldName = "GUID";
			// With the flag set, FnGUID(true) returns "UserOrgAssociation.GUID".
			if (includeTableName) { fieldName = "UserOrgAssociation." + fieldName; }
			return fieldName;
		}
		
		public string FnUserGUID(bool includeTableName=false) 
		{
			string fieldName = "UserGUID";
			if (includeTableName) { fieldName = "UserOrgAssociation." + fieldName; }
			return fieldName;
		}
		
		public string FnOrgGUID(bool includeTableName=false) 
		{
			string fieldName = "OrgGUID";
			if (includeTableName) { fieldName = "UserOrgAssociation." + fieldName; }
			return fieldName;
		}
	}
	
}
