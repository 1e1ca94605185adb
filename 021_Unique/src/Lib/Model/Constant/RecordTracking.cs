namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RecordTracking.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RecordTracking
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RecordTracking";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.RepairType };
	
		/// <summary>
		/// Only two columns. Fields is { GUID, RepairType }, so anything walking it reads exactly
		/// two names.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string RepairType = "RepairType";
		}
	}
}
