namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the SegmentList.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class SegmentList
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "SegmentList";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.CrossConnectGUID, Field.Building_Name, Field.First_Connection_Name, Field.First_Path_Number, Field.Floor, Field.Room, Field.Jack, Field.Connectivity_Misc_1, Field.Connectivity_Misc_2, Field.Connectivity_Misc_3, Field.GUID, Field.CircuitGUID, Field.Segment_Number, Field.Local_Circuit_ID, Field.OrganizationGUID, Field.SubscriberGUID, Field.TCOGuid, Field.Segment_Description, Field.Bandwidth, Field.Segment_Miscellaneous_1, Field.Segment_Miscellaneous_2, Field.Segment_Miscellaneous_3, Field.Segment_Miscellaneous_4, Field.Segment_Miscellaneous_5, Field.DB_Gain };
	
		/// <summary>
		/// Twenty-five column names: ten connection columns first, then the fifteen names of
		/// Segment in Segment's order.
		/// </summary>
		public static class Field
		{
			/// <summary>
			/// Fields starts with CrossConnectGUID, not GUID, so GUID sits at index 10. A name at
			/// Segment index i sits at index i + 10 here; for example, DB_Gain moves from 14 to 24.
			/// </summary>
			public const string CrossConnectGUID = "CrossConnectGUID";
			public const string Building_Name = "Building_Name";
			public const string First_Connection_Name = "First_Connection_Name";
			public const string First_Path_Number = "First_Path_Number";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Jack = "Jack";
			public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
			public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
			public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
			/// <summary>
			/// These strings duplicate Segment.Field. They are declared again rather than
			/// referenced, so the two classes must be kept in step by hand.
			/// </summary>
			public const string GUID = "GUID";
			public const string CircuitGUID = "CircuitGUID";
			public const string Segment_Number = "Segment_Number";
			public const string Local_Circuit_ID = "Local_Circuit_ID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string TCOGuid = "TCOGuid";
			public const string Segment_Description = "Segment_Description";
			public const string Bandwidth = "Bandwidth";
			public const string Segment_Miscellaneous_1 = "Segment_Miscellaneous_1";
			public const string Segment_Miscellaneous_2 = "Segment_Miscellaneous_2";
			public const string Segment_Miscellaneous_3 = "Segment_Miscellaneous_3";
			public const string Segment_Miscellaneous_4 = "Segment_Miscellaneous_4";
			public const string Segment_Miscellaneous_5 = "Segment_Miscellaneous_5";
			public const string DB_Gain = "DB_Gain";
		}
	}
}
