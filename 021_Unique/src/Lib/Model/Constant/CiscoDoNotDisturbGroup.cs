/*
 * Names the CiscoDoNotDisturbGroup table and its five columns as constants; Fields lists them in
 * declaration order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDoNotDisturbGroup
   {
		#region Table Name

		public const string TableName = "CiscoDoNotDisturbGroup";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string CiscoPhoneGuid = "CiscoPhoneGuid";
			public const string Do_Not_Disturb = "Do_Not_Disturb";
			/// <summary>
			/// DndOptionGuid and DndIncomingCallAlertGuid are spelled the same as the constants in
			/// CiscoDeviceProfileInformationGroup, but each class keeps its own copy.
			/// </summary>
			public const string DndOptionGuid = "DndOptionGuid";
			public const string DndIncomingCallAlertGuid = "DndIncomingCallAlertGuid";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.CiscoPhoneGuid, 
											Field.Do_Not_Disturb, 
											Field.DndOptionGuid, 
											Field.DndIncomingCallAlertGuid
										};

		#endregion


	}
}
#pragma warning restore 1591
