/*
 * Supplies the VendorMediaImportTemplateList view name and column names through instance methods
 * that keep no state, so any instance returns the same text. Each Fn method begins with the column
 * name exactly as it appears in DTOBasic's Column attributes, underscores and mixed casing
 * included, and prepends the view name followed by a dot only when includeTableName is true.
 * Callers can therefore ask for either form from the same method instead of joining strings
 * themselves.
 */
namespace Unique.DTO.View.VendorMediaImportTemplateList
{

    public class SchemaName
    {

        /// <summary>
        /// Returns the bare view name with no schema or brackets, the same text the column methods
        /// use as their prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "VendorMediaImportTemplateList";
        }


        /// <summary>
        /// With the default false, FnGUID() returns "GUID"; FnGUID(true) returns
        /// "VendorMediaImportTemplateList.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// The column is "Template_ColumnGUID", with an underscore after Template only, while the
        /// property is TemplateColumnGUID; queries must use this returned text.
        /// </summary>
        public string FnTemplateColumnGUID(bool includeTableName = false)
        {
            var fieldName = "Template_ColumnGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnImportColumnIndex(bool includeTableName = false)
        {
            var fieldName = "Import_Column_Index";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnImportColumnName(bool includeTableName = false)
        {
            var fieldName = "Import_Column_Name";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnRelatedColumnName(bool includeTableName = false)
        {
            var fieldName = "Related_Column_Name";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnBillableCostTypeGUID(bool includeTableName = false)
        {
            var fieldName = "BillableCostTypeGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnBillableCostGUID(bool includeTableName = false)
        {
            var fieldName = "BillableCostGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// The three billable column names have no underscores, for example "BillableItemGUID", so
        /// they match the property names exactly.
        /// </summary>
        public string FnBillableItemGUID(bool includeTableName = false)
        {
            var fieldName = "BillableItemGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnMask(bool includeTableName = false)
        {
            var fieldName = "Mask";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnAlternateName(bool includeTableName = false)
        {
            var fieldName = "Alternate_Name";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// Like Template_ColumnGUID, this column mixes an underscore with a joined suffix,
        /// "Row_FilterGUID", so it cannot be derived from the property name RowFilterGUID by a
        /// simple rule.
        /// </summary>
        public string FnRowFilterGUID(bool includeTableName = false)
        {
            var fieldName = "Row_FilterGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// Returns "Search_Type"; the matching DTO property is a nullable byte, so any condition
        /// built on this column must allow for null.
        /// </summary>
        public string FnSearchType(bool includeTableName = false)
        {
            var fieldName = "Search_Type";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnValue(bool includeTableName = false)
        {
            var fieldName = "Value";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnEndValue(bool includeTableName = false)
        {
            var fieldName = "End_Value";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnExcludeMatches(bool includeTableName = false)
        {
            var fieldName = "Exclude_Matches";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// Returns "Order_Of_Execution" with a capital O in Of, matching the column as the DTO
        /// declares it; a lowercase variant would not match under a case-sensitive collation.
        /// </summary>
        public string FnOrderOfExecution(bool includeTableName = false)
        {
            var fieldName = "Order_Of_Execution";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// The AltMap methods follow the same pattern and keep the "AltMap_" prefix, for example
        /// FnAltMapMask(true) gives "VendorMediaImportTemplateList.AltMap_Mask".
        /// </summary>
        public string FnAltMapTemplateColumnGUID(bool includeTableName = false)
        {
            var fieldName = "AltMap_TemplateColumnGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// The column text has an extra "CAIRS" segment that FnRelatedColumnName lacks:
        /// "AltMap_CAIRS_Related_Column_Name" against "Related_Column_Name".
        /// </summary>
        public string FnAltMapCAIRSRelatedColumnName(bool includeTableName = false)
        {
            var fieldName = "AltMap_CAIRS_Related_Column_Name";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnAltMapMask(bool includeTableName = false)
        {
            var fieldName = "AltMap_Mask";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnAltMapBillableCostTypeGUID(bool includeTableName = false)
        {
            var fieldName = "AltMap_BillableCostTypeGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnAltMapBillableCostGUID(bool includeTableName = false)
        {
            var fieldName = "AltMap_BillableCostGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        public string FnAltMapBillableItemGUID(bool includeTableName = false)
        {
            var fieldName = "AltMap_BillableItemGUID";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// The view prefix is written out literally in each column method rather than taken from
        /// TableOrViewName(), so renaming the view requires editing every method.
        /// </summary>
        public string FnAltMapColumnIndex(bool includeTableName = false)
        {
            var fieldName = "AltMap_Column_Index";
            if (includeTableName) fieldName = "VendorMediaImportTemplateList." + fieldName;
            return fieldName;
        }


    }

}
