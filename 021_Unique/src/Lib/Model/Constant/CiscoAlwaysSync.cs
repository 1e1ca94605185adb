/*
 * Names the CiscoAlwaysSync table and its four columns as constants, listed again in Fields in the
 * same order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoAlwaysSync
   {
		#region Table Name

		public const string TableName = "CiscoAlwaysSync";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// These identifiers end in Guid, not GUID as in sibling classes such as CiscoAarGroup,
			/// and C# identifiers are case-sensitive, so references must use this spelling.
			/// </summary>
			public const string SwitchGuid = "SwitchGuid";
			public const string CucmGuid = "CucmGuid";
			public const string DeleteOnSyncSuccess = "DeleteOnSyncSuccess";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGuid, 
											Field.CucmGuid, 
											Field.DeleteOnSyncSuccess
										};

		#endregion


	}
}
#pragma warning restore 1591
