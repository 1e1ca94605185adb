/*
 * Defines the CallPickUpGroupMemberView view name and its six column names as const strings. Being
 * const, their values are compiled into callers, which must be rebuilt after a change.
 */
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallPickUpGroupMemberView
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CallPickUpGroupMemberView";

        public const string FdGUID = "GUID";
        public const string FdCallPickupGroupGUID = "CallPickupGroupGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdGroupName = "Group_Name";
        public const string FdCPUOptions = "CPU_Options";
    }
}
