/*
 * Adds to the Display Warehouse the equipment service items whose WarehouseGUID equals its GUID.
 * They are typed as ParentDisplay EquipmentServiceItem records.
 */
using Unique.Lib.NPoco;
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Warehouse : Unique.Lib.Model.Display.Warehouse
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceItem", TargetColumn = "WarehouseGUID")]
        [Ignore]
        public IEnumerable<EquipmentServiceItem> EquipmentServiceItemRecords { get; set; }
    }
}
