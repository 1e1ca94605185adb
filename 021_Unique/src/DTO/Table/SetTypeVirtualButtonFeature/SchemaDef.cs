/*
 * Defines the SetTypeVirtualButtonFeature table name and its four column names as constants,
 * matching the Column attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SetTypeVirtualButtonFeature {
    
    
    public class SchemaDef {
        
        /// <summary>
        /// The key column here is CodeGUID, not CodeGuid, so FdCodeGUID holds that spelling.
        /// </summary>
        public const string TableOrViewName = "SetTypeVirtualButtonFeature";

        // Field:VirtualButtonGUID
        
        public const string FdVirtualButtonGUID = "VirtualButtonGUID";
        
        // Field:CodeGUID
        
        public const string FdCodeGUID = "CodeGUID";
        
        // Field:Allow_As_Activator
        
        public const string FdAllowAsActivator = "Allow_As_Activator";
        
        // Field:Allow_As_Indicator
        
        public const string FdAllowAsIndicator = "Allow_As_Indicator";
    }

}
