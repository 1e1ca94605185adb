/*
 * Names the SwitchSync_EWSD_KeyFeature table and its eight columns, with FKMName, ButtonNumber,
 * Feature_Name, Activator and Indicator per switch.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class SwitchSync_EWSD_KeyFeature
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSync_EWSD_KeyFeature";

		/// <summary>
		/// Fields is a shared static array, so writing into an element would change the column list
		/// seen by every caller.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "DataSame", "FKMName", "ButtonNumber", "Feature_Name", "Activator", "Indicator"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DataSame = "DataSame";
			public const string FKMName = "FKMName";
			public const string ButtonNumber = "ButtonNumber";
			public const string Feature_Name = "Feature_Name";
			public const string Activator = "Activator";
			public const string Indicator = "Indicator";
		}

		#endregion
	}
}
