/*
 * Lists the FkmFeatureManufacturer view name and its six column names as constants whose values
 * match the column attributes on DTOBasic, property for property.
 */
namespace Unique.DTO.View.FkmFeatureManufacturer {
    public class SchemaDef {
        public const string TableOrViewName = "FkmFeatureManufacturer";

        public const string FdSwitchType = "Switch_Type";
        public const string FdFeatureGUID = "Feature_GUID";
        public const string FdFeatureName = "Feature_Name";
        public const string FdGUID = "GUID";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdCategory = "Category";
        
    }
}
