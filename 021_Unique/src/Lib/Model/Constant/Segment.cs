namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the Segment.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class Segment
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "Segment";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.CircuitGUID, Field.Segment_Number, Field.Local_Circuit_ID, Field.OrganizationGUID, Field.SubscriberGUID, Field.TCOGuid, Field.Segment_Description, Field.Bandwidth, Field.Segment_Miscellaneous_1, Field.Segment_Miscellaneous_2, Field.Segment_Miscellaneous_3, Field.Segment_Miscellaneous_4, Field.Segment_Miscellaneous_5, Field.DB_Gain };
	
		/// <summary>
		/// Fifteen column names. SegmentList ends with the same fifteen strings in the same order
		/// but keeps its own copies, so a change here is not seen there.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string CircuitGUID = "CircuitGUID";
			public const string Segment_Number = "Segment_Number";
			public const string Local_Circuit_ID = "Local_Circuit_ID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			/// <summary>
			/// Spelled TCOGuid with mixed-case Guid, in both Segment and SegmentList.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string Segment_Description = "Segment_Description";
			public const string Bandwidth = "Bandwidth";
			/// <summary>
			/// The five miscellaneous columns take indexes 9 to 13 of Fields, and DB_Gain is last
			/// at index 14.
			/// </summary>
			public const string Segment_Miscellaneous_1 = "Segment_Miscellaneous_1";
			public const string Segment_Miscellaneous_2 = "Segment_Miscellaneous_2";
			public const string Segment_Miscellaneous_3 = "Segment_Miscellaneous_3";
			public const string Segment_Miscellaneous_4 = "Segment_Miscellaneous_4";
			public const string Segment_Miscellaneous_5 = "Segment_Miscellaneous_5";
			public const string DB_Gain = "DB_Gain";
		}
	}
}
