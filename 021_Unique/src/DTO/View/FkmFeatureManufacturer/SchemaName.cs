/*
 * Supplies the FkmFeatureManufacturer view name and its six column names through instance methods
 * that keep no state, so every instance returns the same strings. Each column method builds its
 * result from the bare column name. It qualifies that name with the view name and a dot only when
 * includeTableName is true.
 */
using System;

namespace Unique.DTO.View.FkmFeatureManufacturer
{ 
    public class SchemaName {

        /// <summary>
        /// Get Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Same string as the view attributes on DTOBasic and SchemaDef.TableOrViewName.
            return "FkmFeatureManufacturer";
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnSwitchType(bool includeTableName = false)
        {
            string cName = "Switch_Type";

            // FnSwitchType(true) returns "FkmFeatureManufacturer.Switch_Type"; FnSwitchType()
            // returns "Switch_Type".
            if (includeTableName) {
                cName = "FkmFeatureManufacturer." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFeatureGUID(bool includeTableName = false)
        {
            string cName = "Feature_GUID";

            // The column here is "Feature_GUID", with an underscore, although the property is
            // FeatureGUID.
            if (includeTableName) {
                cName = "FkmFeatureManufacturer." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFeatureName(bool includeTableName = false)
        {
            string cName = "Feature_Name";

            if (includeTableName) {
                cName = "FkmFeatureManufacturer." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnGUID(bool includeTableName = false)
        {
            string cName = "GUID";

            // Where another source in the same SQL statement also has a GUID column, the qualified
            // form "FkmFeatureManufacturer.GUID" removes the ambiguity.
            if (includeTableName) {
                cName = "FkmFeatureManufacturer." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnManufacturerFeatureName(bool includeTableName = false)
        {
            string cName = "Manufacturer_Feature_Name";

            // No quoting is added; the view name and column are joined with a plain dot.
            if (includeTableName) {
                cName = "FkmFeatureManufacturer." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnCategory(bool includeTableName = false)
        {
            string cName = "Category";

            // FnCategory(true) yields "FkmFeatureManufacturer.Category".
            if (includeTableName) {
                cName = "FkmFeatureManufacturer." + cName;
            }

            return cName;
        }
    }
}
