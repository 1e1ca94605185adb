/*
 * Adds to the HiPath class-of-service feature display model its association rows.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchHiPathCOSFeature:Unique.Lib.Model.Display.SwitchHiPathCOSFeature{
       /// <summary>
       /// Matched on COSFeatureGUID, while SwitchClassOfService reaches the same table through
       /// COSGUID. It stays null until assigned.
       /// </summary>
       [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHiPathCOSFeatureAssociation", TargetColumn = "COSFeatureGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchHiPathCOSFeatureAssociation> SwitchHiPathCOSFeatureAssociationRecords { get; set; }
       

      
        
    }
}
