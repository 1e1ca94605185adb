/*
 * Names the CircuitType table and its two columns, GUID and Circuit_Type, as constants, with
 * Fields listing both in that order for code that walks every column.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CircuitType
   {
		#region Table Name

		public const string TableName = "CircuitType";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Circuit_Type = "Circuit_Type";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Circuit_Type
										};

		#endregion


	}
}
#pragma warning restore 1591
