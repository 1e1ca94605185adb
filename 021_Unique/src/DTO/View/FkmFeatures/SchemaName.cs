/*
 * Supplies the FkmFeatures view name and its twelve column names through instance methods with no
 * fields, so any instance gives the same answers. Every column method starts from the bare column
 * name. Only when includeTableName is true does it put the view name and a dot in front; callers
 * that omit the argument get the unqualified name.
 */
using System;

namespace Unique.DTO.View.FkmFeatures
{ 
    public class SchemaName {

        /// <summary>
        /// Get Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Matches the TableOrView and TableName attributes on DTOBasic and
            // SchemaDef.TableOrViewName.
            return "FkmFeatures";
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnGUID(bool includeTableName = false)
        {
            string cName = "GUID";

            // FnGUID(true) returns "FkmFeatures.GUID"; FnGUID() returns "GUID".
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFkmGUID(bool includeTableName = false)
        {
            string cName = "FkmGUID";

            // FkmGUID is a separate column from GUID; qualified, it reads "FkmFeatures.FkmGUID".
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string cName = "ButtonNumber";

            // The column name has no underscore, "ButtonNumber", unlike "Switch_Type" in the next
            // method.
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnSwitchType(bool includeTableName = false)
        {
            string cName = "Switch_Type";

            // FnSwitchType(true) gives "FkmFeatures.Switch_Type".
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFeatureCodeFeatureGUID(bool includeTableName = false)
        {
            string cName = "FeatureCodeFeatureGUID";

            // The result is built by plain string concatenation, with no brackets or quotes around
            // either part.
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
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

            // The bare form "Feature_Name" keeps the underscore that the property name FeatureName
            // drops.
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFeatureKeyMapFeatureGUID(bool includeTableName = false)
        {
            string cName = "FeatureKeyMapFeatureGUID";

            // Qualified: "FkmFeatures.FeatureKeyMapFeatureGUID"; unqualified:
            // "FeatureKeyMapFeatureGUID".
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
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

            // A new string is built on each qualified call; the bare result is the literal itself.
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnActivator(bool includeTableName = false)
        {
            string cName = "Activator";

            // The returned column is "Activator", the same text as the DTOBasic property that maps
            // it.
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnIndicator(bool includeTableName = false)
        {
            string cName = "Indicator";

            // FnIndicator(true) yields "FkmFeatures.Indicator".
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnGroupNumber(bool includeTableName = false)
        {
            string cName = "GroupNumber";

            // Like ButtonNumber, "GroupNumber" carries no underscore, so the qualified form is
            // "FkmFeatures.GroupNumber".
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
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

            // Last column of the view: "Category", or "FkmFeatures.Category" when qualified.
            if (includeTableName) {
                cName = "FkmFeatures." + cName;
            }

            return cName;
        }
    }
}
