/*
 * Names the CiscoDirectory table and its five columns as constants, with Fields listing them in
 * declaration order.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoDirectory
   {
		#region Table Name

		public const string TableName = "CiscoDirectory";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Directory_Number = "Directory_Number";
			/// <summary>
			/// CUCMLineGUID and NumberPlanListingGuid differ in the case of their GUID suffix; each
			/// identifier must be used as spelled.
			/// </summary>
			public const string CUCMLineGUID = "CUCMLineGUID";
			public const string NumberPlanListingGuid = "NumberPlanListingGuid";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Directory_Number, 
											Field.CUCMLineGUID, 
											Field.NumberPlanListingGuid
										};

		#endregion


	}
}
#pragma warning restore 1591
