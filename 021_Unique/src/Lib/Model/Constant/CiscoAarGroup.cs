/*
 * Names the CiscoAarGroup table and its three columns, GUID, SwitchGUID and AAR_Group, as
 * constants, with Fields holding the same three strings in that order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoAarGroup
   {
		#region Table Name

		public const string TableName = "CiscoAarGroup";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string AAR_Group = "AAR_Group";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.AAR_Group
										};

		#endregion


	}
}
#pragma warning restore 1591
