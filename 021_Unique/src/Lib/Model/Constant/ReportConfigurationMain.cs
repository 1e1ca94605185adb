namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportConfigurationMain.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportConfigurationMain
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportConfigurationMain";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Report_Name, Field.System_Category, Field.Report_Separation_Option, Field.Generate_For_Portal };
	
		/// <summary>
		/// Column names of ReportConfigurationMain. Report_Name is underscored here and in
		/// ReportTemplate, while ReportDetail uses ReportName, so take the constant from the class
		/// of the table being read.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Report_Name = "Report_Name";
			public const string System_Category = "System_Category";
			public const string Report_Separation_Option = "Report_Separation_Option";
			public const string Generate_For_Portal = "Generate_For_Portal";
		}
	}
}
