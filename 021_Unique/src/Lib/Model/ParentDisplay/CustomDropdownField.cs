/*
 * Adds to the Display CustomDropdownField row the rows of table CustomDropdownFieldValues whose
 * CustomDropdownMainGUID equals its GUID, typed as the Display CustomDropdownFieldValue model.
 */
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CustomDropdownField : Unique.Lib.Model.Display.CustomDropdownField
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CustomDropdownFieldValues", TargetColumn = "CustomDropdownMainGUID")]
        [Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CustomDropdownFieldValue> CustomDropdownFieldValueRecords { get; set; }
    }

}
