/*
 * Holds the FkmFeatures view name and its twelve column names as constants, each the same string
 * as the column attribute on the matching DTOBasic property.
 */
using System;

namespace Unique.DTO.View.FkmFeatures {
    public class SchemaDef {
        public const string TableOrViewName = "FkmFeatures";

        public const string FdGUID = "GUID";
        public const string FdFkmGUID = "FkmGUID";
        /// <summary>
        /// Naming styles are mixed: "ButtonNumber" and "GroupNumber" have no underscore while
        /// "Switch_Type" does, so copy the exact string when adding a column.
        /// </summary>
        public const string FdButtonNumber = "ButtonNumber";
        public const string FdSwitchType = "Switch_Type";
        public const string FdFeatureCodeFeatureGUID = "FeatureCodeFeatureGUID";
        public const string FdFeatureName = "Feature_Name";
        public const string FdFeatureKeyMapFeatureGUID = "FeatureKeyMapFeatureGUID";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdActivator = "Activator";
        public const string FdIndicator = "Indicator";
        public const string FdGroupNumber = "GroupNumber";
        public const string FdCategory = "Category";
        
    }
}
