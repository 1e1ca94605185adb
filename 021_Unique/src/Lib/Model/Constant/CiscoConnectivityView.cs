/*
 * Names the CiscoConnectivityView table and its nineteen columns as constant strings, and Fields
 * repeats the nineteen in declaration order. Callers that want one column use its Field constant;
 * callers that walk every column use Fields, which ends with Switch_Name at Fields[18].
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoConnectivityView
   {
		#region Table Name

		public const string TableName = "CiscoConnectivityView";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Directory_Number = "Directory_Number";
			public const string Building_Name = "Building_Name";
			/// <summary>
			/// Building_Name and Directory_Building_Name are separate columns with separate
			/// constants.
			/// </summary>
			public const string Directory_Building_Name = "Directory_Building_Name";
			public const string Alternate_Location = "Alternate_Location";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Jack = "Jack";
			public const string Connection_Name = "Connection_Name";
			public const string Path_Number = "Path_Number";
			/// <summary>
			/// Only three numbered misc columns exist here, Connectivity_Misc_1 to
			/// Connectivity_Misc_3, at Fields[10] through Fields[12].
			/// </summary>
			public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
			public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
			public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
			public const string MAC_Address = "MAC_Address";
			public const string Phone_Model = "Phone_Model";
			public const string Phone_Template = "Phone_Template";
			public const string End_User = "End_User";
			public const string Button_Number = "Button_Number";
			/// <summary>
			/// Switch_Name comes last here, while CiscoAccountingView declares it before
			/// MAC_Address; code that depends on column position must use each class's own Fields.
			/// </summary>
			public const string Switch_Name = "Switch_Name";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Directory_Number, 
											Field.Building_Name, 
											Field.Directory_Building_Name, 
											Field.Alternate_Location, 
											Field.Floor, 
											Field.Room, 
											Field.Jack, 
											Field.Connection_Name, 
											Field.Path_Number, 
											Field.Connectivity_Misc_1, 
											Field.Connectivity_Misc_2, 
											Field.Connectivity_Misc_3, 
											Field.MAC_Address, 
											Field.Phone_Model, 
											Field.Phone_Template, 
											Field.End_User, 
											Field.Button_Number, 
											Field.Switch_Name
										};

		#endregion


	}
}
#pragma warning restore 1591
