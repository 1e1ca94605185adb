/*
 * Adds one collection to the Display CrossNetworkDevicePort row: the CrossNetworkDevicePortPath
 * rows whose CrossNetworkDevicePortGUID equals this row's GUID. The collection is marked Ignore,
 * so it is not read as a column.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossNetworkDevicePort : Unique.Lib.Model.Display.CrossNetworkDevicePort
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossNetworkDevicePortPath", TargetColumn = "CrossNetworkDevicePortGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossNetworkDevicePortPath> CrossNetworkDevicePortPathRecords { get; set; }
    }

}
