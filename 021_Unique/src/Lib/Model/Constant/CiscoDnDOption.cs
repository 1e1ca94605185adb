/*
 * Names the CiscoDnDOption table and its three columns, GUID, SwitchGUID and DND_Option, as
 * constants, with Fields holding the same three in order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDnDOption
   {
		#region Table Name

		public const string TableName = "CiscoDnDOption";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DND_Option = "DND_Option";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.DND_Option
										};

		#endregion


	}
}
#pragma warning restore 1591
