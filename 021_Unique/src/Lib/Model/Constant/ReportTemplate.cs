namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportTemplate.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportTemplate
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportTemplate";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Report_Name, Field.Heading_Text, Field.PrimaryActionKey, Field.MenuKey, Field.ViewKey, Field.Report_Type };
	
		/// <summary>
		/// Column names of ReportTemplate. PrimaryActionKey, MenuKey and ViewKey are camel-cased
		/// while the other names use underscores. Each must match its column exactly, as Fields
		/// lists them.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Report_Name = "Report_Name";
			public const string Heading_Text = "Heading_Text";
			public const string PrimaryActionKey = "PrimaryActionKey";
			public const string MenuKey = "MenuKey";
			public const string ViewKey = "ViewKey";
			public const string Report_Type = "Report_Type";
		}
	}
}
