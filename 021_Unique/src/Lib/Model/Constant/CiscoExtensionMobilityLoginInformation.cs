/*
 * Names the CiscoExtensionMobilityLoginInformation table and its twelve columns as constants, with
 * Fields listing the twelve in declaration order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoExtensionMobilityLoginInformation
   {
		#region Table Name

		public const string TableName = "CiscoExtensionMobilityLoginInformation";

		#endregion
		#region Fields

		/// <summary>
		/// No GUID column is declared here, so Fields[0] is "Set_Name", not "GUID" as in the
		/// sibling classes.
		/// </summary>
		public static class Field
		{
			public const string Set_Name = "Set_Name";
			public const string Profile_Name = "Profile_Name";
			public const string Set_IP_Address = "Set_IP_Address";
			/// <summary>
			/// Current_Logged_In_User and Last_Logged_In_User are separate names from
			/// CurrentOwnerUserGuid and LastOwnerUserGuid, which sit at Fields[10] and Fields[11].
			/// </summary>
			public const string Current_Logged_In_User = "Current_Logged_In_User";
			public const string Last_Logged_In_User = "Last_Logged_In_User";
			/// <summary>
			/// Login_Date is spelled with an underscore, where CiscoExtensionMobilityLogin uses
			/// LoginDate.
			/// </summary>
			public const string Login_Date = "Login_Date";
			public const string SetCiscoPhoneGuid = "SetCiscoPhoneGuid";
			public const string ProfileCiscoPhoneGuid = "ProfileCiscoPhoneGuid";
			public const string SetStandardSetGuid = "SetStandardSetGuid";
			public const string ProfileStandardSetGuid = "ProfileStandardSetGuid";
			public const string CurrentOwnerUserGuid = "CurrentOwnerUserGuid";
			public const string LastOwnerUserGuid = "LastOwnerUserGuid";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.Set_Name, 
											Field.Profile_Name, 
											Field.Set_IP_Address, 
											Field.Current_Logged_In_User, 
											Field.Last_Logged_In_User, 
											Field.Login_Date, 
											Field.SetCiscoPhoneGuid, 
											Field.ProfileCiscoPhoneGuid, 
											Field.SetStandardSetGuid, 
											Field.ProfileStandardSetGuid, 
											Field.CurrentOwnerUserGuid, 
											Field.LastOwnerUserGuid
										};

		#endregion


	}
}
#pragma warning restore 1591
