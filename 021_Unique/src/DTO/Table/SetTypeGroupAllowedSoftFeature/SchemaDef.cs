/*
 * Defines the SetTypeGroupAllowedSoftFeature table name and its four column names as constants,
 * matching the Column attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SetTypeGroupAllowedSoftFeature {
    
    
    public class SchemaDef {
        
        /// <summary>
        /// Both flag columns keep underscores, as in Allow_As_Indicator, which is the value
        /// FdAllowAsIndicator holds.
        /// </summary>
        public const string TableOrViewName = "SetTypeGroupAllowedSoftFeature";

        // Field:SetTypeBySwitchGUID
        
        public const string FdSetTypeBySwitchGUID = "SetTypeBySwitchGUID";
        
        // Field:CodeGuid
        
        public const string FdCodeGuid = "CodeGuid";
        
        // Field:Allow_As_Activator
        
        public const string FdAllowAsActivator = "Allow_As_Activator";
        
        // Field:Allow_As_Indicator
        
        public const string FdAllowAsIndicator = "Allow_As_Indicator";
    }

}
