namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportDetail.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportDetail
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportDetail";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ReportName, Field.SqlBody, Field.SqlSelect, Field.ColumnDefs };
	
		/// <summary>
		/// Column names of ReportDetail. ReportName has no underscore, unlike Report_Name in
		/// ReportConfigurationMain and ReportTemplate. Fields holds five names, GUID first.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ReportName = "ReportName";
			public const string SqlBody = "SqlBody";
			public const string SqlSelect = "SqlSelect";
			public const string ColumnDefs = "ColumnDefs";
		}
	}
}
