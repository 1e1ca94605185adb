/*
 * Extends the display translation header with its association items and translation items, both
 * matched on its GUID. The two key columns are named differently in their tables, so each
 * attribute names its own target column.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipTranslationMain : Unique.Lib.Model.Display.TDMToVoipTranslationMain {

        /// <summary>
        /// Association rows point back through Translation_Main_Guid, with underscores, unlike the
        /// translation items below.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipAssociationItems", TargetColumn = "Translation_Main_Guid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TDMToVoipAssociationItem> TDMToVoipAssociationItemRecords { get; set; }
        /// <summary>
        /// Translation item rows point back through TDMToVoipTranslationMainGuid.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "TDMToVoipTranslationItems", TargetColumn = "TDMToVoipTranslationMainGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.TDMToVoipTranslationItem> TDMToVoipTranslationItemRecords { get; set; }

    }

}
