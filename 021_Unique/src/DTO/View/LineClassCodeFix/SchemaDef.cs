/*
 * Gives const names for the LineClassCodeFix view and its six columns. The values must match
 * SchemaName.cs and the DTOBasic Column attributes exactly; for example, FdButtonNumber holds
 * "Button_Number".
 */
namespace Unique.DTO.View.LineClassCodeFix
{
    public class SchemaDef
    {

        public const string TableOrViewName = "LineClassCodeFix";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
        public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdButtonNumber = "Button_Number";
       

    }
}
