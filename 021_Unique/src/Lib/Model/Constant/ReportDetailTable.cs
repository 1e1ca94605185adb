namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportDetailTable.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportDetailTable
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportDetailTables";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ReportDetailGUID, Field.Table, Field.DisplayName };
	
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ReportDetailGUID = "ReportDetailGUID";
			/// <summary>
			/// TABLE is a reserved word in SQL, so this column name has to be quoted wherever it is
			/// written into a query. TableName also carries a trailing s.
			/// </summary>
			public const string Table = "Table";
			public const string DisplayName = "DisplayName";
		}
	}
}
