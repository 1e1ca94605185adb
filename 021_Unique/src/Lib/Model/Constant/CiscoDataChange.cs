/*
 * Names the change-tracking table and its seven columns as constants, with Fields holding the
 * seven in declaration order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDataChange
   {
		#region Table Name

		/// <summary>
		/// The table name is Cisco_Data_Change with underscores, unlike the class name, so only
		/// TableName gives the right string.
		/// </summary>
		public const string TableName = "Cisco_Data_Change";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGuid = "SwitchGuid";
			public const string Last_Update_Date = "Last_Update_Date";
			public const string Queue_Id = "Queue_Id";
			/// <summary>
			/// First_Change_Id, Last_Change_Id and Next_Start_Change_Id are three distinct columns
			/// at Fields[4] to Fields[6].
			/// </summary>
			public const string First_Change_Id = "First_Change_Id";
			public const string Last_Change_Id = "Last_Change_Id";
			public const string Next_Start_Change_Id = "Next_Start_Change_Id";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGuid, 
											Field.Last_Update_Date, 
											Field.Queue_Id, 
											Field.First_Change_Id, 
											Field.Last_Change_Id, 
											Field.Next_Start_Change_Id
										};

		#endregion


	}
}
#pragma warning restore 1591
