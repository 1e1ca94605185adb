/*
 * Defines the SetTypeBySwitchType table name and its seven column names as constants, which
 * SchemaName reads and which match the Column attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SetTypeBySwitchType {
    
    
    public class SchemaDef {
        
        /// <summary>
        /// The columns Set_Protocol, Set_Version and Expansion_Module_Count keep underscores that
        /// their constant names drop.
        /// </summary>
        public const string TableOrViewName = "SetTypeBySwitchType";

        // Field:GUID
        
        public const string FdGUID = "GUID";
        
        // Field:SetTypeGUID
        
        public const string FdSetTypeGUID = "SetTypeGUID";
        
        // Field:SwitchType
        
        public const string FdSwitchType = "SwitchType";
        
        // Field:Set_Protocol
        
        public const string FdSetProtocol = "Set_Protocol";
        
        // Field:Set_Version
        
        public const string FdSetVersion = "Set_Version";
        
        // Field:ExpansionModuleGUID
        
        public const string FdExpansionModuleGUID = "ExpansionModuleGUID";
        
        // Field:Expansion_Module_Count
        
        public const string FdExpansionModuleCount = "Expansion_Module_Count";
    }

}
