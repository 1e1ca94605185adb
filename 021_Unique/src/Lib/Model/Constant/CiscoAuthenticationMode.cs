/*
 * Names the CiscoAuthenticationMode table and its three columns, GUID, SwitchGUID and
 * Authentication_Mode, as constants; Fields gives the same three in order, so Fields.Length is 3.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoAuthenticationMode
   {
		#region Table Name

		public const string TableName = "CiscoAuthenticationMode";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Authentication_Mode = "Authentication_Mode";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Authentication_Mode
										};

		#endregion


	}
}
#pragma warning restore 1591
