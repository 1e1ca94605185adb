/*
 * Holds the Technician table name and its nine column names, with Fields listing them in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class Technician
	{
		public const string TableName = "Technician";
		public static readonly string[] Fields = new[] { Field.GUID, Field._Technician, Field.EMail_Address, Field.Primary_Contact_Number, Field.Secondary_Contact_Number, Field.Technician_Misc_1, Field.Technician_Misc_2, Field.Technician_Misc_3, Field.Technician_Misc_4 };
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// The constant is named _Technician, but its value is the plain string Technician, the
			/// same as TableName. Code reading columns by Fields or Field values sees Technician
			/// without the underscore.
			/// </summary>
			public const string _Technician = "Technician";
			public const string EMail_Address = "EMail_Address";
			public const string Primary_Contact_Number = "Primary_Contact_Number";
			public const string Secondary_Contact_Number = "Secondary_Contact_Number";
			public const string Technician_Misc_1 = "Technician_Misc_1";
			public const string Technician_Misc_2 = "Technician_Misc_2";
			public const string Technician_Misc_3 = "Technician_Misc_3";
			public const string Technician_Misc_4 = "Technician_Misc_4";
		}
	}
}
