/*
 * Extends the switch feature display model with four collections of rows that reference this
 * feature's GUID, each drawn from a different table. Two element types are Display classes and two
 * are ParentDisplay classes, so only the latter can carry nested collections. Every collection is
 * marked Ignore and stays null until assigned.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchFeature:Unique.Lib.Model.Display.SwitchFeature{
         /// <summary>
         /// Holds FeatureKeyMapFeatIndex rows whose FeatureGUID equals this GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "FeatureKeyMapFeatIndex", TargetColumn = "FeatureGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.FeatureKeyMapFeatIndex> FeatureKeyMapFeatIndexRecords { get; set; }
       

         /// <summary>
         /// Holds SetButtonFeatures rows whose SwitchFeatureGUID equals this GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButtonFeatures", TargetColumn = "SwitchFeatureGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SetButtonFeature> SetButtonFeatureRecords { get; set; }
       

         /// <summary>
         /// Holds SetTemplateButtonFeature rows whose FeatureGUID matches this GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTemplateButtonFeature", TargetColumn = "FeatureGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SetTemplateButtonFeature> SetTemplateButtonFeatureRecords { get; set; }
       

         /// <summary>
         /// The target column is spelled Feature_GUID, with an underscore, unlike the other
         /// pairings here.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureCode", TargetColumn = "Feature_GUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchFeatureCode> SwitchFeatureCodeRecords { get; set; }
       

      
        
    }
}
