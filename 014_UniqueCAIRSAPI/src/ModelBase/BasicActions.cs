/*
 * Action suffixes appended to a class name to build action keys. For example, "WorkOrderMain" plus
 * Insert gives "WorkOrderMain.INSERT". Suffixes can be stacked, so adding Begin after Insert gives
 * "WorkOrderMain.INSERT.BEGIN".
 */
using System.Collections.Generic;

namespace Unique.CAIRS.API.ModelBase
{
   public class BasicActions
    {
        /// <summary>
        /// Used after another suffix rather than alone, as in the work order InsertBegin key.
        /// </summary>
        public const string Begin = ".BEGIN";
        public const string Insert = ".INSERT";
        public const string Update = ".UPDATE";

        public const string Delete = ".DELETE";

        public const string List = ".LIST";

        public const string Select = ".SELECT";

        public const string BulkInsert = ".BULKINSERT";

        public const string BulkDelete = ".BULKDELETE";

        public const string BulkUpdate = ".BULKUPDATE";

        /// <summary>
        /// This and several later suffixes are mixed case rather than upper case.
        /// </summary>
        public const string SystemAdmin = ".SystemAdmin";

        public const string Summary = ".Summary";

        public const string Cancel = ".CANCEL";

        public const string SelectSiteAssoc = ".SelectSiteAssoc";

        public const string UpdateSiteAssoc = ".UpdateSiteAssoc";

        public const string SelectSwitchAssoc = ".SelectSwitchAssoc";

        public const string UpdateSwitchAssoc = ".UpdateSwitchAssoc";

        public const string SelectWorkCenterAssoc = ".SelectWorkCenterAssoc";

        public const string UpdateWorkCenterAssoc = ".UpdateWorkCenterAssoc";

        public const string SelectProfileAssoc = ".SelectProfileAssoc";

        public const string UpdateProfileAssoc = ".UpdateProfileAssoc";

        public const string SelectOrgAssoc = ".SelectOrgAssoc";

        public const string UpdateOrgAssoc = ".UpdateOrgAssoc";

        public const string GetDropDown = ".GETDROPDOWN";

        public const string Simple = ".SIMPLE";

        /// <summary>
        /// The constant's name differs from its text: LogIn holds ".UserLogin".
        /// </summary>
        public const string LogIn = ".UserLogin";

        public const string LogOut = ".UserLogOut";
    }
}
