namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportTemplateBandField.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportTemplateBandField
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportTemplateBandField";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ReportTemplateBandGUID, Field.Field_Name, Field.Position, Field.Caption, Field.Visible };
	
		/// <summary>
		/// Column names of ReportTemplateBandField. Field_Name, Position and Visible are the same
		/// strings as in ProfileDisplayField but declared separately, so renaming one table's
		/// column leaves the other's constant unchanged.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ReportTemplateBandGUID = "ReportTemplateBandGUID";
			public const string Field_Name = "Field_Name";
			public const string Position = "Position";
			public const string Caption = "Caption";
			public const string Visible = "Visible";
		}
	}
}
