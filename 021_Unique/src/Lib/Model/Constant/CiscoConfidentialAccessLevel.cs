/*
 * Names the CiscoConfidentialAccessLevel table and its four columns as constants; CAL_Enum is a
 * column of its own next to Confidential_Access_Level, and Fields lists all four in declaration
 * order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoConfidentialAccessLevel
   {
		#region Table Name

		public const string TableName = "CiscoConfidentialAccessLevel";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string CAL_Enum = "CAL_Enum";
			public const string Confidential_Access_Level = "Confidential_Access_Level";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.CAL_Enum, 
											Field.Confidential_Access_Level
										};

		#endregion


	}
}
#pragma warning restore 1591
