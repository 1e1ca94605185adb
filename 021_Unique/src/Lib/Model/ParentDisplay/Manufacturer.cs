/*
 * Extends Display.Manufacturer with the equipment service rows that reference it.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Manufacturer : Display.Manufacturer
    {
		/// <summary>
		/// EquipmentServiceMain rows whose ManufacturerGUID equals this GUID; this class never
		/// fills it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceMain", TargetColumn = "ManufacturerGUID")]
        [Ignore]
		public IEnumerable<EquipmentServiceMain> EquipmentServiceMainRecords { get; set; }
    }

}
