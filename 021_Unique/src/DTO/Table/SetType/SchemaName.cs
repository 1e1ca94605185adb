/*
 * Gives run-time access to the SetType table name and column names. Each column method returns the
 * bare name, or the name prefixed with "SetType." when includeTableName is true. The class holds
 * no state. The strings must stay equal to SchemaDef and the DTOBasic Column attributes, because
 * nothing here checks them against each other.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SetType
{
public class SchemaName
{

        /// <summary>
        /// Returns "SetType" with no schema part.
        /// </summary>
        public string TableOrViewName()
        {
            return "SetType";   //Just the name of the table,excluding the scheman name.
        }

        //Field Name Def
        public string FnGUID(bool includeTableName=false)
        {
             string fieldName="GUID";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// This is the key column, and FnSetTypeName(true) returns "SetType.Set_Type_Name".
        /// </summary>
        public string FnSetTypeName(bool includeTableName=false)
        {
             string fieldName="Set_Type_Name";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        public string FnSetCategory(bool includeTableName=false)
        {
             string fieldName="Set_Category";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// The column text keeps the Set_ prefix, so the result is "Set_Manufacturer" or
        /// "SetType.Set_Manufacturer".
        /// </summary>
        public string FnSetManufacturer(bool includeTableName=false)
        {
             string fieldName="Set_Manufacturer";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// The four Total_ methods differ only in the middle word: Standard, Soft, Feature or
        /// Expansion.
        /// </summary>
        public string FnTotalStandardGroups(bool includeTableName=false)
        {
             string fieldName="Total_Standard_Groups";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        public string FnTotalSoftGroups(bool includeTableName=false)
        {
             string fieldName="Total_Soft_Groups";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// Returns the column text Base_Set_Type, while the property is BaseSetType without
        /// underscores.
        /// </summary>
        public string FnBaseSetType(bool includeTableName=false)
        {
             string fieldName="Base_Set_Type";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        public string FnTotalFeatureGroups(bool includeTableName=false)
        {
             string fieldName="Total_Feature_Groups";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        public string FnTotalExpansionGroups(bool includeTableName=false)
        {
             string fieldName="Total_Expansion_Groups";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// Hidden has no underscore, so the column name and the property name coincide, and with
        /// true the method gives "SetType.Hidden".
        /// </summary>
        public string FnHidden(bool includeTableName=false)
        {
             string fieldName="Hidden";
             if (includeTableName) {
                 fieldName = "SetType." + fieldName;
             }
            return fieldName;
        }

}
}
