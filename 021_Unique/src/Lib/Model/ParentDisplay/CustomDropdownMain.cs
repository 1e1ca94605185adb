/*
 * Adds to the Display CustomDropdownMain row the rows of table CustomDropdownValues whose
 * CustomDropdownMainGUID equals its GUID, typed as the Display CustomDropdownValue model.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CustomDropdownMain : Unique.Lib.Model.Display.CustomDropdownMain
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CustomDropdownValues", TargetColumn = "CustomDropdownMainGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CustomDropdownValue> CustomDropdownValueRecords { get; set; }
    }

}
