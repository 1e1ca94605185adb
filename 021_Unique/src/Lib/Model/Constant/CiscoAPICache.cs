/*
 * Names the CiscoAPICache table and its four columns as constants; Fields lists them in
 * declaration order, so Fields[2] is "JSONObjectData".
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoAPICache
   {
		#region Table Name

		public const string TableName = "CiscoAPICache";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Last_Sync_Time = "Last_Sync_Time";
			public const string JSONObjectData = "JSONObjectData";
			/// <summary>
			/// Last_Compare_Time is declared last and sits last in Fields, after JSONObjectData
			/// rather than next to Last_Sync_Time.
			/// </summary>
			public const string Last_Compare_Time = "Last_Compare_Time";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Last_Sync_Time, 
											Field.JSONObjectData, 
											Field.Last_Compare_Time
										};

		#endregion


	}
}
#pragma warning restore 1591
