/*
 * Adds a collection of linked script action association rows to the switch action display model.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchAction:Unique.Lib.Model.Display.SwitchAction{
      /// <summary>
      /// Pairs this row's GUID with SwitchActionGUID in SwitchScriptActionAssoc, and it stays null
      /// until something assigns it.
      /// </summary>
      [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptActionAssoc", TargetColumn = "SwitchActionGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchScriptActionAssoc> SwitchScriptActionAssocRecords { get; set; }
       

      
        
    }
}
