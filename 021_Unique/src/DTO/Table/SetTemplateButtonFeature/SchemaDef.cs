/*
 * Defines the SetTemplateButtonFeature table name and its seven column names as constants, which
 * SchemaName reads and which match the Column attributes on DTOBasic.
 */
namespace Unique.DTO.Table.SetTemplateButtonFeature {
    
    
    public class SchemaDef {
        
        /// <summary>
        /// Among these columns, only Instance_Number keeps an underscore in its database name; its
        /// constant is FdInstanceNumber.
        /// </summary>
        public const string TableOrViewName = "SetTemplateButtonFeature";

        // Field:GUID
        
        public const string FdGUID = "GUID";
        
        // Field:SetTemplateGUID
        
        public const string FdSetTemplateGUID = "SetTemplateGUID";
        
        // Field:SetTypeVirtualButtonGUID
        
        public const string FdSetTypeVirtualButtonGUID = "SetTypeVirtualButtonGUID";
        
        // Field:FeatureGUID
        
        public const string FdFeatureGUID = "FeatureGUID";
        
        // Field:Instance_Number
        
        public const string FdInstanceNumber = "Instance_Number";
        
        // Field:Activator
        
        public const string FdActivator = "Activator";
        
        // Field:Indicator
        
        public const string FdIndicator = "Indicator";
    }

}
