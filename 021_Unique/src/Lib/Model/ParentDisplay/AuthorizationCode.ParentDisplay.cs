/*
 * Extends the Display AuthorizationCode with two child collections keyed to its GUID: preventive
 * maintenance job links and work packages. The two children use different column names for the
 * same GUID.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizationCode : Unique.Lib.Model.Display.AuthorizationCode
    {
        /// <summary>
        /// Association rows whose AuthorizationCodeGuid column holds this code's GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "PreventiveMaintenanceJobAuthCodeAssoc", TargetColumn = "AuthorizationCodeGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.PreventiveMaintenanceJobAuthCodeAssoc> PreventiveMaintenanceJobAuthCodeAssocRecords { get; set; }

        /// <summary>
        /// WorkPackage rows linked through their AuthCodeGUID column instead.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "AuthCodeGUID")]
        [Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords { get; set; }
    }
}
