/*
 * Adds to the hunt group display model the collection of its member rows.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchHuntGroup:Unique.Lib.Model.Display.SwitchHuntGroup{
       /// <summary>
       /// Pairs GUID with DirectoryHuntGroupGUID in SwitchHuntGroupMember. It holds Display items
       /// and stays null until assigned.
       /// </summary>
       [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHuntGroupMember", TargetColumn = "DirectoryHuntGroupGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchHuntGroupMember> SwitchHuntGroupMemberRecords { get; set; }
       

      
        
    }
}
