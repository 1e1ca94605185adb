/*
 * Adds to the connection key definition display model a collection of the connections that use the
 * key.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchConnectionKeyDefinition:Unique.Lib.Model.Display.SwitchConnectionKeyDefinition{
         /// <summary>
         /// Pairs GUID with ConnectionKeyGUID in SwitchConnection. It holds Display items and stays
         /// null until assigned.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchConnection", TargetColumn = "ConnectionKeyGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchConnection> SwitchConnectionRecords { get; set; }
       

      
        
    }
}
