/*
 * Names the SwitchSync_CS2100_Port table and its six columns, per switch, with a DataSame column
 * and card type and name. SwitchSync_EWSD_Port has these plus Multi_Mode_Service_Type.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSync_CS2100_Port
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSync_CS2100_Port";

		public static readonly string[] Fields = {"GUID", "SwitchGUID", "DataSame", "Port_Name", "Card_Type", "Card_Name"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DataSame = "DataSame";
			public const string Port_Name = "Port_Name";
			public const string Card_Type = "Card_Type";
			public const string Card_Name = "Card_Name";
		}

		#endregion
	}
}
