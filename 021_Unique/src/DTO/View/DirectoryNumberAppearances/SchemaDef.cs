/*
 * Lists the DirectoryNumberAppearances view name and its eleven column names as constants. The
 * DTOBasic column attributes repeat these strings as literals instead of referring here, so any
 * rename must be made in both places.
 */
namespace Unique.DTO.View.DirectoryNumberAppearances
{
    public class SchemaDef
    {  
        public const string TableOrViewName = "DirectoryNumberAppearances";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdPort = "Port";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdIsPrimaryAppearance = "Is_Primary_Appearance";
    }
}
