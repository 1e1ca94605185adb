/*
 * Gives the Display ConnectionType row two child collections keyed on its GUID: ConnectionGroup
 * rows via ConnectionTypeGUID, and BulkImportProjectFacilitiesSettings rows via
 * DefaultConnectionTypeGUID.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionType : Unique.Lib.Model.Display.ConnectionType
    {
        /// <summary>
        /// Items are ParentDisplay ConnectionGroup objects, so the nesting continues down through
        /// their path collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "ConnectionGroup", TargetColumn = "ConnectionTypeGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<ConnectionGroup> ConnectionGroupRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportProjectFacilitiesSettings", TargetColumn = "DefaultConnectionTypeGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.BulkImportProjectFacilitiesSetting> BulkImportProjectFacilitiesSettingRecords { get; set; }
    }

}
