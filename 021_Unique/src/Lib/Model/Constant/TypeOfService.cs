/*
 * Holds the TypeOfService table name and six column names, with Fields listing them in declaration
 * order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class TypeOfService
	{
		public const string TableName = "TypeOfService";
		/// <summary>
		/// Type_of_Service_Name and Type_of_Service_ID keep a lowercase "of" that the class name
		/// and TableName omit.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Type_of_Service_Name, Field.Type_of_Service_ID, Field.Description, Field.Mission_Funded, Field.Import_Charge_Type_Override };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Type_of_Service_Name = "Type_of_Service_Name";
			public const string Type_of_Service_ID = "Type_of_Service_ID";
			public const string Description = "Description";
			public const string Mission_Funded = "Mission_Funded";
			public const string Import_Charge_Type_Override = "Import_Charge_Type_Override";
		}
	}
}
