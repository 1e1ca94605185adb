/*
 * Holds the SwitchSync_EWSD_Port table name and its seven columns: the same six as
 * SwitchSync_CS2100_Port, in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSync_EWSD_Port
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSync_EWSD_Port";

		public static readonly string[] Fields = {"GUID", "SwitchGUID", "DataSame", "Port_Name", "Card_Type", "Card_Name", "Multi_Mode_Service_Type"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DataSame = "DataSame";
			public const string Port_Name = "Port_Name";
			public const string Card_Type = "Card_Type";
			public const string Card_Name = "Card_Name";
			/// <summary>
			/// Multi_Mode_Service_Type is the one column this list adds, and it comes last.
			/// </summary>
			public const string Multi_Mode_Service_Type = "Multi_Mode_Service_Type";
		}

		#endregion
	}
}
