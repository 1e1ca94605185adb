/*
 * Names the CiscoEquipmentServicesView table and its sixteen columns as constant strings, and
 * Fields lists all sixteen in declaration order for code that reads every column.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoEquipmentServicesView
   {
		#region Table Name

		public const string TableName = "CiscoEquipmentServicesView";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Switch_Name = "Switch_Name";
			public const string MAC_Address = "MAC_Address";
			public const string End_User = "End_User";
			public const string Button_Number = "Button_Number";
			public const string Directory_Number = "Directory_Number";
			/// <summary>
			/// EquipmentServiceType is the one name here without underscores and must be used as
			/// written.
			/// </summary>
			public const string EquipmentServiceType = "EquipmentServiceType";
			public const string Equipment_Name = "Equipment_Name";
			public const string Quantity = "Quantity";
			/// <summary>
			/// The adjusted one-time and recurring cost columns are separate, at Fields[9] and
			/// Fields[10].
			/// </summary>
			public const string Adjusted_One_Time_Cost = "Adjusted_One_Time_Cost";
			public const string Adjusted_Recurring_Cost = "Adjusted_Recurring_Cost";
			/// <summary>
			/// Install_Date and Delete_Date are two columns at Fields[11] and Fields[12].
			/// </summary>
			public const string Install_Date = "Install_Date";
			public const string Delete_Date = "Delete_Date";
			public const string Serial_Number = "Serial_Number";
			public const string Location = "Location";
			/// <summary>
			/// Notes is the last column, so Fields.Length is 16.
			/// </summary>
			public const string Notes = "Notes";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Switch_Name, 
											Field.MAC_Address, 
											Field.End_User, 
											Field.Button_Number, 
											Field.Directory_Number, 
											Field.EquipmentServiceType, 
											Field.Equipment_Name, 
											Field.Quantity, 
											Field.Adjusted_One_Time_Cost, 
											Field.Adjusted_Recurring_Cost, 
											Field.Install_Date, 
											Field.Delete_Date, 
											Field.Serial_Number, 
											Field.Location, 
											Field.Notes
										};

		#endregion


	}
}
#pragma warning restore 1591
