/*
 * Returns the same table and column names as SchemaDef, but through instance methods. Each Fn
 * method returns the bare column name by default; when includeTableName is true, it puts the table
 * name and a dot in front, giving a qualified column reference.
 */
namespace Unique.DTO.Table.SwitchScrptWrkFloAssocCanclFld
{
    public class SchemaName
    {
        /// <summary>
        /// The Fn methods repeat this literal instead of calling TableOrViewName, so renaming the
        /// table means editing every method.
        /// </summary>
        public string TableOrViewName()
        {
            return "SwitchScriptWorkFlowAssociationCancelFld";
        }

        /// <summary>
        /// FnCancelScriptWorkFlowGUID(true) gives
        /// "SwitchScriptWorkFlowAssociationCancelFld.CancelScriptWorkFlowGUID"; no quotes or
        /// brackets are added around either part.
        /// </summary>
        public string FnCancelScriptWorkFlowGUID(bool includeTableName = false)
        {
            string column = "CancelScriptWorkFlowGUID";
            if (includeTableName) column = "SwitchScriptWorkFlowAssociationCancelFld." + column;
            return column;
        }

        /// <summary>
        /// The column is Script_Parameter_SortPosition, with no underscore inside SortPosition.
        /// Qualified, it is "SwitchScriptWorkFlowAssociationCancelFld.Script_Parameter_SortPosition".
        /// </summary>
        public string FnScriptParameterSortPosition(bool includeTableName = false)
        {
            string column = "Script_Parameter_SortPosition";
            if (includeTableName) column = "SwitchScriptWorkFlowAssociationCancelFld." + column;
            return column;
        }

        public string FnCAIRSTableName(bool includeTableName = false)
        {
            string column = "CAIRS_Table_Name";
            if (includeTableName) column = "SwitchScriptWorkFlowAssociationCancelFld." + column;
            return column;
        }

        /// <summary>
        /// FnCAIRSFieldName() gives "CAIRS_Field_Name", and the table-qualified form follows the
        /// same pattern as the other methods.
        /// </summary>
        public string FnCAIRSFieldName(bool includeTableName = false)
        {
            string column = "CAIRS_Field_Name";
            if (includeTableName) column = "SwitchScriptWorkFlowAssociationCancelFld." + column;
            return column;
        }
    }
}
