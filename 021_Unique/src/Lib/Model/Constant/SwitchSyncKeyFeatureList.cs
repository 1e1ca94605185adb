/*
 * Names the SwitchSyncKeyFeatureList table and its ten columns: SwitchGUID, FKMName and
 * ButtonNumber, alongside the feature, activator, indicator and group columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncKeyFeatureList
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncKeyFeatureList";

		/// <summary>
		/// Compared with SwitchSync_EWSD_KeyFeature, this list adds Button_Type,
		/// Manufacturer_Feature_Name and GroupNumber and lacks DataSame. Both spell ButtonNumber
		/// without an underscore.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "FKMName", "ButtonNumber", "Button_Type", "Feature_Name", "Manufacturer_Feature_Name", "Activator", "Indicator", "GroupNumber"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string FKMName = "FKMName";
			public const string ButtonNumber = "ButtonNumber";
			public const string Button_Type = "Button_Type";
			public const string Feature_Name = "Feature_Name";
			public const string Manufacturer_Feature_Name = "Manufacturer_Feature_Name";
			public const string Activator = "Activator";
			public const string Indicator = "Indicator";
			public const string GroupNumber = "GroupNumber";
		}

		#endregion
	}
}
