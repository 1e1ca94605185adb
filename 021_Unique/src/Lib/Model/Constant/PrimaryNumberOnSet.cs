namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the PrimaryNumberOnSet.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class PrimaryNumberOnSet
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "PrimaryNumberOnSet";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Directory_Number, Field.Button_Number, Field.Port_Name, Field.SwitchGuid };
	
		/// <summary>
		/// Column names of PrimaryNumberOnSet, listed in Fields in this order. Being consts, their
		/// values are compiled into calling assemblies, which must be rebuilt after any change.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Directory_Number = "Directory_Number";
			public const string Button_Number = "Button_Number";
			public const string Port_Name = "Port_Name";
			public const string SwitchGuid = "SwitchGuid";
		}
	}
}
