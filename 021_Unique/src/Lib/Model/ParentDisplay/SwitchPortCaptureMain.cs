/*
 * Adds to the port capture main display model the collection of its detail rows.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchPortCaptureMain:Unique.Lib.Model.Display.SwitchPortCaptureMain{
         /// <summary>
         /// Pairs GUID with SwitchPortCaptureMainGUID in SwitchPortCaptureDetail, and it stays null
         /// until assigned.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchPortCaptureDetail", TargetColumn = "SwitchPortCaptureMainGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchPortCaptureDetail> SwitchPortCaptureDetailRecords { get; set; }
       

      
        
    }
}
