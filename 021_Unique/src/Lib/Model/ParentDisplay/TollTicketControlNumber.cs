/*
 * Extends the display control number with its assignment rows. Each assignment refers back through
 * Control_Number_Guid, which matches this record's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketControlNumber : Unique.Lib.Model.Display.TollTicketControlNumber {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "ControlNumbersAssigned", TargetColumn = "Control_Number_Guid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.ControlNumbersAssigned> ControlNumbersAssignedRecords { get; set; }

    }

}
