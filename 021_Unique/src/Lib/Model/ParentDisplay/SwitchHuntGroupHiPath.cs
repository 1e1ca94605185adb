/*
 * Adds to the HiPath hunt group display model the collection of its member rows.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchHuntGroupHiPath:Unique.Lib.Model.Display.SwitchHuntGroupHiPath{
       /// <summary>
       /// Pairs GUID with SwitchHuntGroupGUID in SwitchHuntGroupMemberHiPath. It holds Display
       /// items and stays null until assigned.
       /// </summary>
       [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroupMemberHiPath", TargetColumn = "SwitchHuntGroupGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchHuntGroupMemberHiPath> SwitchHuntGroupMemberHiPathRecords { get; set; }
       

      
        
    }
}
