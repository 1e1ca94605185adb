namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RMSubMain.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RMSubMain
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RMSubMain";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Resource_Manager, Field.SubscriberGUID, Field.Last_Name, Field.First_Name, Field.Email_Address, Field.Contact_Phone_Number, Field.SiteGUID, Field.Site };
	
		/// <summary>
		/// Nine column names. Fields lists Last_Name before First_Name, at indexes 3 and 4, as
		/// SecurityMonitor also does. SiteGUID and Site are separate columns, at indexes 7 and 8.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Resource_Manager = "Resource_Manager";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string Last_Name = "Last_Name";
			public const string First_Name = "First_Name";
			public const string Email_Address = "Email_Address";
			public const string Contact_Phone_Number = "Contact_Phone_Number";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
		}
	}
}
