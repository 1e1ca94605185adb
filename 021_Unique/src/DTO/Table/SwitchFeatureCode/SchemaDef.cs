/*
 * Holds, as string constants, the SwitchFeatureCode table name and each of its column names, so
 * code that builds queries can refer to a column through one of these fields instead of repeating
 * the literal.
 */
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//
//   DTO for table SwitchFeatureCode
//
namespace Unique.DTO.Table.SwitchFeatureCode
{
	public class SchemaDef
	{
		/// <summary>
		/// Each value is the exact database name with its underscores, while the field name drops
		/// them; renaming a column means changing the value here, not the field.
		/// </summary>
		public const string TableOrViewName = "SwitchFeatureCode";
		public const string FdGUID = "GUID";
		public const string FdFeatureGUID = "Feature_GUID";
		public const string FdSwitchType = "Switch_Type";
		public const string FdAddFeatureCode = "Add_Feature_Code";
		public const string FdDeleteFeatureCode = "Delete_Feature_Code";
		public const string FdGroupFeatureName = "Group_Feature_Name";
		public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
		public const string FdSwitchFeatureSectionGUID = "SwitchFeatureSectionGUID";
		public const string FdFeatureCategory = "Feature_Category";
		public const string FdAddSortOrder = "Add_Sort_Order";
		public const string FdDeleteSortOrder = "Delete_Sort_Order";
		public const string FdHybridDigital = "Hybrid_Digital";
		public const string FdCOSFeatureGUID = "COSFeatureGUID";
		public const string FdDisplayNamePreference = "Display_Name_Preference";
		public const string FdPrimaryElementDelimiter = "Primary_Element_Delimiter";
	}
}
