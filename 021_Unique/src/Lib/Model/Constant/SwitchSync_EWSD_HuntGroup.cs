/*
 * Holds the SwitchSync_EWSD_HuntGroup table name and its eight columns: hunt group rows per
 * switch, with a DataSame column and Notes.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSync_EWSD_HuntGroup
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSync_EWSD_HuntGroup";

		/// <summary>
		/// DataSame is third, after GUID and SwitchGUID, the same place it takes in the other
		/// SwitchSync_ port, key feature and set device lists.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "DataSame", "Hunt_Group_Name", "Position", "Directory_Number", "Port_Name", "Notes"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DataSame = "DataSame";
			public const string Hunt_Group_Name = "Hunt_Group_Name";
			public const string Position = "Position";
			public const string Directory_Number = "Directory_Number";
			public const string Port_Name = "Port_Name";
			public const string Notes = "Notes";
		}

		#endregion
	}
}
