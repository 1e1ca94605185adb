/*
 * Adds to the feature section display model the collection of feature codes that belong to the
 * section.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchFeatureSection:Unique.Lib.Model.Display.SwitchFeatureSection{
         /// <summary>
         /// Pairs GUID with SwitchFeatureSectionGUID. Its items are the ParentDisplay class, so
         /// each can in turn hold its own fourteen collections.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureCode", TargetColumn = "SwitchFeatureSectionGUID")]
        [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchFeatureCode> SwitchFeatureCodeRecords { get; set; }
       

      
        
    }
}
