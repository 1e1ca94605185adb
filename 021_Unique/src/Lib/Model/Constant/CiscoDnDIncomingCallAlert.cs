/*
 * Names the CiscoDnDIncomingCallAlert table and its three columns, GUID, SwitchGUID and
 * DND_Incoming_Call_Alert, as constants, with Fields listing the three in that order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDnDIncomingCallAlert
   {
		#region Table Name

		public const string TableName = "CiscoDnDIncomingCallAlert";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DND_Incoming_Call_Alert = "DND_Incoming_Call_Alert";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.DND_Incoming_Call_Alert
										};

		#endregion


	}
}
#pragma warning restore 1591
