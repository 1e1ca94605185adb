/*
 * Names the CiscoDeviceProfileInformationGroup table and its fifteen columns as constants, and
 * Fields lists the fifteen in declaration order. Several names repeat those in
 * CiscoDeviceInformationGroup and CiscoDoNotDisturbGroup, but each class's constants belong to its
 * own table.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDeviceProfileInformationGroup
   {
		#region Table Name

		public const string TableName = "CiscoDeviceProfileInformationGroup";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string CiscoPhoneGuid = "CiscoPhoneGuid";
			/// <summary>
			/// Device_Profile_Name takes the place that Device_Name has in
			/// CiscoDeviceInformationGroup; the strings differ, so the two constants are not
			/// interchangeable.
			/// </summary>
			public const string Device_Profile_Name = "Device_Profile_Name";
			public const string Description = "Description";
			public const string SoftkeyTemplateGuid = "SoftkeyTemplateGuid";
			public const string UserHoldMohAudioSourceGuid = "UserHoldMohAudioSourceGuid";
			public const string UserLocaleGuid = "UserLocaleGuid";
			public const string Privacy = "Privacy";
			public const string SingleButtonBargeGuid = "SingleButtonBargeGuid";
			public const string Join_Across_Lines = "Join_Across_Lines";
			public const string Always_Use_Prime_Line = "Always_Use_Prime_Line";
			public const string Always_Use_Prime_Line_for_Voice_Message = "Always_Use_Prime_Line_for_Voice_Message";
			/// <summary>
			/// The three DND columns close the list at Fields[12] to Fields[14], the same three
			/// names CiscoDoNotDisturbGroup declares.
			/// </summary>
			public const string Do_Not_Disturb = "Do_Not_Disturb";
			public const string DndOptionGuid = "DndOptionGuid";
			public const string DndIncomingCallAlertGuid = "DndIncomingCallAlertGuid";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.CiscoPhoneGuid, 
											Field.Device_Profile_Name, 
											Field.Description, 
											Field.SoftkeyTemplateGuid, 
											Field.UserHoldMohAudioSourceGuid, 
											Field.UserLocaleGuid, 
											Field.Privacy, 
											Field.SingleButtonBargeGuid, 
											Field.Join_Across_Lines, 
											Field.Always_Use_Prime_Line, 
											Field.Always_Use_Prime_Line_for_Voice_Message, 
											Field.Do_Not_Disturb, 
											Field.DndOptionGuid, 
											Field.DndIncomingCallAlertGuid
										};

		#endregion


	}
}
#pragma warning restore 1591
