/*
 * Holds the SetTemplate table name and its column names as compile-time constants, so queries and
 * column mappings can use them instead of repeating string literals.
 */
namespace Unique.DTO.Table.SetTemplate {
    
    
    public class SchemaDef {
        
        /// <summary>
        /// The database column names keep their underscores, as in Template_Name, while the
        /// constant names drop them, so FdTemplateName is the identifier for that column.
        /// </summary>
        public const string TableOrViewName = "SetTemplate";

        // Field:GUID
        
        public const string FdGUID = "GUID";
        
        // Field:Template_Name
        
        public const string FdTemplateName = "Template_Name";
        
        // Field:SetTypeGUID
        
        public const string FdSetTypeGUID = "SetTypeGUID";
        
        // Field:Set_Name_In_Switch
        
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        
        // Field:SwitchGUID
        
        public const string FdSwitchGUID = "SwitchGUID";
        
        // Field:FkmGUID
        
        public const string FdFkmGUID = "FkmGUID";
        
        // Field:FeaturePackageGUID
        
        public const string FdFeaturePackageGUID = "FeaturePackageGUID";
        
        // Field:Addon_Name_In_Switch
        
        public const string FdAddonNameInSwitch = "Addon_Name_In_Switch";
    }

}
