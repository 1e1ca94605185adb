/*
 * Extends the display 911 template with five child collections: dial plans, ALI file transfers,
 * CSV and NENA2 last-generated records, and column mappings. All of them match this template's
 * GUID against an Interface911GUID column. Some target tables keep an Interface911 prefix while
 * the element types use a Template911 prefix, so the TargetTable value and the type name cannot be
 * swapped for one another. Only AliFileTransfer is written without the Display prefix.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Template911 : Unique.Lib.Model.Display.Template911 {

        /// <summary>
        /// The table is Interface911_DialPlans, plural and with the Interface prefix, while the
        /// element type is Template911_DialPlan.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Interface911_DialPlans", TargetColumn = "Interface911GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Template911_DialPlan> Template911_DialPlanRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AliFileTransfer", TargetColumn = "Interface911GUID")]
        [Ignore]
        public IEnumerable<AliFileTransfer> AliFileTransferRecords { get; set; }
        /// <summary>
        /// CSV and NENA2 last-generated rows are kept as two separate collections, each read from
        /// its own table.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Interface911CSVLastGenerated", TargetColumn = "Interface911GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Interface911CSVLastGenerated> Interface911CSVLastGeneratedRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Interface911NENA2LastGeneratedList", TargetColumn = "Interface911GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Interface911NENA2LastGeneratedList> Interface911NENA2LastGeneratedListRecords { get; set; }
        /// <summary>
        /// The table name Interface911_ColumnMapping differs from the element type
        /// Template911_ColumnMapping.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Interface911_ColumnMapping", TargetColumn = "Interface911GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Template911_ColumnMapping> Template911_ColumnMappingRecords { get; set; }

    }

}
