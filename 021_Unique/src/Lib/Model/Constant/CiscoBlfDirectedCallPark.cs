/*
 * Names the CiscoBlfDirectedCallPark table and its seven columns as constants; Fields repeats
 * those seven in declaration order for code that builds a full column list.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoBlfDirectedCallPark
   {
		#region Table Name

		public const string TableName = "CiscoBlfDirectedCallPark";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string StandardButtonGUID = "StandardButtonGUID";
			public const string Directory_Number_Partition_Label = "Directory_Number_Partition_Label";
			/// <summary>
			/// Label and ASCII_Label are two distinct column names with separate constants;
			/// changing one leaves the other as it is.
			/// </summary>
			public const string Label = "Label";
			public const string ASCII_Label = "ASCII_Label";
			public const string SwitchIndex = "SwitchIndex";
			public const string Unassigned = "Unassigned";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.StandardButtonGUID, 
											Field.Directory_Number_Partition_Label, 
											Field.Label, 
											Field.ASCII_Label, 
											Field.SwitchIndex, 
											Field.Unassigned
										};

		#endregion


	}
}
#pragma warning restore 1591
