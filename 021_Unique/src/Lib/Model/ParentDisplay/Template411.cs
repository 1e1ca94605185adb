/*
 * Extends the display 411 template with its column mappings and site associations. Both child
 * tables refer back to this template's GUID through a column named Interface411GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Template411 : Unique.Lib.Model.Display.Template411 {

        /// <summary>
        /// Column mapping rows for this template, typed as the Display mapping, so they carry no
        /// children declared here.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Template411_ColumnMapping", TargetColumn = "Interface411GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Template411_ColumnMapping> Template411_ColumnMappingRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Template411_SiteAssoc", TargetColumn = "Interface411GUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Template411_SiteAssoc> Template411_SiteAssocRecords { get; set; }

    }

}
