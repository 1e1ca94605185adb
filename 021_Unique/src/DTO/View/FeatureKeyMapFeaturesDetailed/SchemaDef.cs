/*
 * Holds the FeatureKeyMapFeaturesDetailed view name and its column names as string constants. Each
 * Fd-prefixed field carries the exact column name as it appears in the view, underscores included.
 */
using System;

namespace Unique.DTO.View.FeatureKeyMapFeaturesDetailed {
    public class SchemaDef {
        /// <summary>
        /// Being const, these strings are copied into calling code at compile time, so a caller in
        /// another assembly keeps an old value until it is rebuilt.
        /// </summary>
        public const string TableOrViewName = "FeatureKeyMapFeaturesDetailed";

        public const string FdGUID = "GUID";
        public const string FdFkmGUID = "FkmGUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdFeatureGUID = "FeatureGUID";
        public const string FdActivator = "Activator";
        public const string FdIndicator = "Indicator";
        public const string FdGroupNumber = "Group_Number";
        public const string FdIgnoreOnInstall = "Ignore_On_Install";
        public const string FdAddonNumber = "Addon_Number";
        public const string FdFeaureCodeGUID = "FeaureCodeGUID";
        public const string FdFeatureName = "Feature_Name";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdSwitchType = "Switch_Type";
        public const string FdCategory = "Category";
        public const string FdAddFeatureCode = "Add_Feature_Code";
        public const string FdDeleteFeatureCode = "Delete_Feature_Code";
    }
}
