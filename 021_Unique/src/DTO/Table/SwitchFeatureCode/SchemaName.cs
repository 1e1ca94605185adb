/*
 * Gives SwitchFeatureCode column names for query text, either bare or with "SwitchFeatureCode."
 * prepended when includeTableName is true. Each method repeats that one pattern over a fixed
 * literal, and the class has no fields. The names match the Column attributes on DTOBasic, so a
 * renamed column must change in both places.
 */
namespace Unique.DTO.Table.SwitchFeatureCode {
	public class SchemaName {
		
        /// <summary>
        /// Returns the same text as the prefix the Fn methods add.
        /// </summary>
        public string TableOrViewName() {
            return "SwitchFeatureCode";
        }

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "SwitchFeatureCode.GUID". No quoting or
        /// bracketing is added.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string rtn = "GUID";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Part of the composite key, with FnSwitchType and FnFeatureCategory. FnFeatureGUID(true)
        /// gives "SwitchFeatureCode.Feature_GUID".
        /// </summary>
        public string FnFeatureGUID(bool includeTableName = false) {
            string rtn = "Feature_GUID";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnSwitchType(bool includeTableName = false) {
            string rtn = "Switch_Type";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnAddFeatureCode(bool includeTableName = false) {
            string rtn = "Add_Feature_Code";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnDeleteFeatureCode(bool includeTableName = false) {
            string rtn = "Delete_Feature_Code";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnGroupFeatureName(bool includeTableName = false) {
            string rtn = "Group_Feature_Name";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnManufacturerFeatureName(bool includeTableName = false) {
            string rtn = "Manufacturer_Feature_Name";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Spelled without underscores, unlike most columns here.
        /// </summary>
        public string FnSwitchFeatureSectionGUID(bool includeTableName = false) {
            string rtn = "SwitchFeatureSectionGUID";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// The third key column. A query that selects one row by key needs all three key names, not
        /// only FnGUID.
        /// </summary>
        public string FnFeatureCategory(bool includeTableName = false) {
            string rtn = "Feature_Category";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnAddSortOrder(bool includeTableName = false) {
            string rtn = "Add_Sort_Order";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnDeleteSortOrder(bool includeTableName = false) {
            string rtn = "Delete_Sort_Order";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// FnHybridDigital() returns "Hybrid_Digital", the name the bool property HybridDigital
        /// maps to.
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false) {
            string rtn = "Hybrid_Digital";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Also spelled without underscores: FnCOSFeatureGUID(true) gives
        /// "SwitchFeatureCode.COSFeatureGUID".
        /// </summary>
        public string FnCOSFeatureGUID(bool includeTableName = false) {
            string rtn = "COSFeatureGUID";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        public string FnDisplayNamePreference(bool includeTableName = false) {
            string rtn = "Display_Name_Preference";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Last of the columns. A new column needs a method here in the same pattern, plus matching
        /// attributes on DTOBasic.
        /// </summary>
        public string FnPrimaryElementDelimiter(bool includeTableName = false) {
            string rtn = "Primary_Element_Delimiter";
            if (includeTableName) {
                rtn = "SwitchFeatureCode." + rtn;
            }
            return rtn;
        }
    }
}
