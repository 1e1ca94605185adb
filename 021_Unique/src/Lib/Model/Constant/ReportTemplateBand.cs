namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ReportTemplateBand.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ReportTemplateBand
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ReportTemplateBand";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ReportTemplateGUID, Field.BandIndex, Field.BandCaption, Field.ParentBandGUID, Field.ActionKey, Field.Table_Name, Field.Search_Text, Field.Sort_Order, Field.Search_By_Child_Band, Field.InitialLoadModel };
	
		/// <summary>
		/// Eleven column names, in Fields order from GUID at index 0 to InitialLoadModel at index
		/// 10.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ReportTemplateGUID = "ReportTemplateGUID";
			public const string BandIndex = "BandIndex";
			public const string BandCaption = "BandCaption";
			public const string ParentBandGUID = "ParentBandGUID";
			public const string ActionKey = "ActionKey";
			/// <summary>
			/// Table_Name and Sort_Order are the same strings used in ProfileDisplayField and
			/// ReportConfigurationCombined. Each class keeps its own copy.
			/// </summary>
			public const string Table_Name = "Table_Name";
			public const string Search_Text = "Search_Text";
			public const string Sort_Order = "Sort_Order";
			public const string Search_By_Child_Band = "Search_By_Child_Band";
			public const string InitialLoadModel = "InitialLoadModel";
		}
	}
}
