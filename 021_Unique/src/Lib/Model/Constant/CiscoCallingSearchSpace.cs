/*
 * Names the CiscoCallingSearchSpace table and its three columns, GUID, SwitchGUID and
 * Calling_Search_Space, as constants; Fields returns them in that order, so Fields[2] is
 * "Calling_Search_Space".
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoCallingSearchSpace
   {
		#region Table Name

		public const string TableName = "CiscoCallingSearchSpace";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Calling_Search_Space = "Calling_Search_Space";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Calling_Search_Space
										};

		#endregion


	}
}
#pragma warning restore 1591
