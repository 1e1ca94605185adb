/*
 * Extends the Display CrossConnect row with nine child collections. Six link this row's GUID to a
 * CrossConnectGUID column in CrossImportDetail, CrossImportRawDetail, CrossJack,
 * CrossNetworkDevicePort, CrossPath and CrossTerminal. The last three instead link CrossJack rows
 * by shared BuildingGUID, Floor or Room values.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CrossConnect : Unique.Lib.Model.Display.CrossConnect
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportDetail", TargetColumn = "CrossConnectGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossImportDetail> CrossImportDetailRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportRawDetail", TargetColumn = "CrossConnectGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossImportRawDetail> CrossImportRawDetailRecords { get; set; }
        /// <summary>
        /// These are CrossJack rows linked by CrossConnectGUID, distinct from the three
        /// location-keyed CrossJack collections below.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossJack", TargetColumn = "CrossConnectGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossJack> CrossJackRecords { get; set; }
        /// <summary>
        /// Unqualified CrossNetworkDevicePort resolves to the ParentDisplay subclass, so each port
        /// brings its own CrossNetworkDevicePortPath collection.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossNetworkDevicePort", TargetColumn = "CrossConnectGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<CrossNetworkDevicePort> CrossNetworkDevicePortRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossPath", TargetColumn = "CrossConnectGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossPath> CrossPathRecords { get; set; }
        /// <summary>
        /// Likewise this is the ParentDisplay CrossTerminal, whose items carry their own CrossPath
        /// collection.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossTerminal", TargetColumn = "CrossConnectGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<CrossTerminal> CrossTerminalRecords { get; set; }
        /// <summary>
        /// Each of these three attributes names one column pair only, so as declared each
        /// collection is keyed on a single value rather than on building, floor and room together.
        /// </summary>
        [ForeignKey(SourceColumn = "BuildingGUID", TargetTable = "CrossJack", TargetColumn = "BuildingGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossJack> Building_CrossJack_Building_Records { get; set; }
        [ForeignKey(SourceColumn = "Floor", TargetTable = "CrossJack", TargetColumn = "Floor")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossJack> Floor_CrossJack_Floor_Records { get; set; }
        [ForeignKey(SourceColumn = "Room", TargetTable = "CrossJack", TargetColumn = "Room")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossJack> Room_CrossJack_Room_Records { get; set; }
    }

}
