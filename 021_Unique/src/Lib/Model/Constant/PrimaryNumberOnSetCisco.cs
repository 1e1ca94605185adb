namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the PrimaryNumberOnSetCisco.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class PrimaryNumberOnSetCisco
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "PrimaryNumberOnSetCisco";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Directory_Number, Field.Button_Number, Field.MAC_Address, Field.SwitchGuid };
	
		/// <summary>
		/// Same shape as PrimaryNumberOnSet, with MAC_Address in place of Port_Name. The two
		/// classes share no constants, so renaming a common column means editing both.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Directory_Number = "Directory_Number";
			public const string Button_Number = "Button_Number";
			public const string MAC_Address = "MAC_Address";
			public const string SwitchGuid = "SwitchGuid";
		}
	}
}
