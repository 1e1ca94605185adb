namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the Repair_PartialSet.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class Repair_PartialSet
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "Repair_PartialSets";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.SwitchGUID, Field.SetMainGUID, Field.Port_Group_Name, Field.Port_Name, Field.Primary_Number };
	
		/// <summary>
		/// TableName has a trailing s the class name lacks. Fields has no GUID column: SwitchGUID
		/// comes first at index 0 and Primary_Number last at index 4.
		/// </summary>
		public static class Field
		{
			public const string SwitchGUID = "SwitchGUID";
			public const string SetMainGUID = "SetMainGUID";
			public const string Port_Group_Name = "Port_Group_Name";
			public const string Port_Name = "Port_Name";
			public const string Primary_Number = "Primary_Number";
		}
	}
}
