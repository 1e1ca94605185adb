/*
 * Lists the SetTemplateBtnFeatureDecision table name and its four column names as constants, which
 * SchemaName reads to build plain or table-qualified names.
 */
namespace Unique.DTO.Table.SetTemplateBtnFeatureDecision {
    
    
    public class SchemaDef {
        
        /// <summary>
        /// Also serves as the prefix in qualified names such as SetTemplateBtnFeatureDecision.GUID.
        /// </summary>
        public const string TableOrViewName = "SetTemplateBtnFeatureDecision";

        // Field:GUID
        
        public const string FdGUID = "GUID";
        
        // Field:SetTemplateBtnFeatureGUID
        
        public const string FdSetTemplateBtnFeatureGUID = "SetTemplateBtnFeatureGUID";
        
        // Field:DecisionFieldName
        
        public const string FdDecisionFieldName = "DecisionFieldName";
        
        // Field:DecisionValueSelected
        
        public const string FdDecisionValueSelected = "DecisionValueSelected";
    }

}
