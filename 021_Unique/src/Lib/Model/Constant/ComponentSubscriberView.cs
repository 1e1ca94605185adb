/*
 * Holds the ComponentSubscriberView table name and its fourteen column names. They appear once as
 * an ordered array and once as named constants, in the same order, so code can loop over every
 * column or pick one by name.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ComponentSubscriberView
	{
		public const string TableName = "ComponentSubscriberView";

		/// <summary>
		/// Fields[0] is GUID and Fields[13] is TCOGuid. readonly fixes only the array reference, so
		/// writing to an element changes the list for every reader.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "Last_Name", "First_Name", "Full_Name", "User_Name", "Rank", "SiteGUID", "OrganizationGUID", "Site_Name", "Organization_Name", "Email_Address", "Contact_Phone_Number", "Telephone_Control_Officer_Group", "TCOGuid" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Last_Name = "Last_Name";
			public const string First_Name = "First_Name";
			public const string Full_Name = "Full_Name";
			public const string User_Name = "User_Name";
			public const string Rank = "Rank";
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Site_Name = "Site_Name";
			public const string Organization_Name = "Organization_Name";
			public const string Email_Address = "Email_Address";
			public const string Contact_Phone_Number = "Contact_Phone_Number";
			public const string Telephone_Control_Officer_Group = "Telephone_Control_Officer_Group";
			/// <summary>
			/// Uses the mixed-case spelling TCOGuid, unlike GUID. The constant copies its string
			/// exactly, so renaming the constant does not rename the column.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
		}
	}
}
