/*
 * Names the CiscoButton table and its six columns as constant strings, with Fields holding all six
 * in declaration order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoButton
   {
		#region Table Name

		public const string TableName = "CiscoButton";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Button_Number = "Button_Number";
			/// <summary>
			/// The two GUID-suffixed columns after Button_Number each carry their own constant
			/// here; this class holds only their names, not any link between tables.
			/// </summary>
			public const string CiscoPhoneGUID = "CiscoPhoneGUID";
			public const string CiscoDirectoryGUID = "CiscoDirectoryGUID";
			public const string Line_Registration_Status = "Line_Registration_Status";
			public const string Unassigned = "Unassigned";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Button_Number, 
											Field.CiscoPhoneGUID, 
											Field.CiscoDirectoryGUID, 
											Field.Line_Registration_Status, 
											Field.Unassigned
										};

		#endregion


	}
}
#pragma warning restore 1591
