/*
 * Holds the SwitchScriptWorkFlowAssociationCancelFld table name and its four column names as
 * compile-time constants, so they can be used in attributes and case labels where method results
 * are not allowed.
 */
namespace Unique.DTO.Table.SwitchScrptWrkFloAssocCanclFld
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchScriptWorkFlowAssociationCancelFld";
        public const string FdCancelScriptWorkFlowGUID = "CancelScriptWorkFlowGUID";
        public const string FdScriptParameterSortPosition = "Script_Parameter_SortPosition";
        public const string FdCAIRSTableName = "CAIRS_Table_Name";
        public const string FdCAIRSFieldName = "CAIRS_Field_Name";
    }
}
