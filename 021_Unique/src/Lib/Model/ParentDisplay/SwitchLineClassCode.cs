/*
 * Extends the line class code display model with two collections of DirectoryLineProperties rows
 * that reference this code's GUID through different columns. Both are Ignore-marked and null until
 * assigned.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchLineClassCode:Unique.Lib.Model.Display.SwitchLineClassCode{
         /// <summary>
         /// Holds rows whose LineClassCodeGUID equals this GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "LineClassCodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }
       

         /// <summary>
         /// Holds rows whose DataLineClassCodeGUID equals this GUID, so one row can appear in both
         /// collections.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "DataLineClassCodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLineProperty_DataLineClassCode_Records { get; set; }
       

      
        
    }
}
