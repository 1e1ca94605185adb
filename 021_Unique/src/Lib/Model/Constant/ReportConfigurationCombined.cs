namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportConfigurationCombined.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportConfigurationCombined
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportConfigurationCombined";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.MasterReportConfigurationGUID, Field.SubReportConfigurationGUID, Field.Sort_Order };
	
		/// <summary>
		/// Column names of ReportConfigurationCombined. It has two GUID-named columns, Master and
		/// Sub, and Sort_Order, which ReportTemplateBand also uses with the same string.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string MasterReportConfigurationGUID = "MasterReportConfigurationGUID";
			public const string SubReportConfigurationGUID = "SubReportConfigurationGUID";
			public const string Sort_Order = "Sort_Order";
		}
	}
}
