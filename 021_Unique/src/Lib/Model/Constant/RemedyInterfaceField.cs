namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RemedyInterfaceField.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RemedyInterfaceField
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RemedyInterfaceFields";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.InterfaceGUID, Field.Remedy_Field_Name, Field.Cairs_Field_Name, Field.Work_Flow_Custom_Field, Field.Static_Value, Field.Lookup_List };
	
		/// <summary>
		/// TableName is "RemedyInterfaceFields", with a trailing s the class name lacks. The seven
		/// column names follow in the order Fields uses.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// Spelled InterfaceGUID, without the Remedy prefix that other names here carry.
			/// </summary>
			public const string InterfaceGUID = "InterfaceGUID";
			public const string Remedy_Field_Name = "Remedy_Field_Name";
			public const string Cairs_Field_Name = "Cairs_Field_Name";
			public const string Work_Flow_Custom_Field = "Work_Flow_Custom_Field";
			public const string Static_Value = "Static_Value";
			public const string Lookup_List = "Lookup_List";
		}
	}
}
