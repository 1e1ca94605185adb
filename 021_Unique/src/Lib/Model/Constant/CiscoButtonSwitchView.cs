/*
 * Names the CiscoButtonSwitchView table and its five columns as constants, and Fields lists those
 * five in declaration order, so Fields.Length is 5.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoButtonSwitchView
   {
		#region Table Name

		public const string TableName = "CiscoButtonSwitchView";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			/// <summary>
			/// CUCMGUID is declared between SwitchGUID and Button_Number, so it sits at Fields[2].
			/// </summary>
			public const string CUCMGUID = "CUCMGUID";
			public const string Button_Number = "Button_Number";
			public const string CiscoPhoneGUID = "CiscoPhoneGUID";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.CUCMGUID, 
											Field.Button_Number, 
											Field.CiscoPhoneGUID
										};

		#endregion


	}
}
#pragma warning restore 1591
