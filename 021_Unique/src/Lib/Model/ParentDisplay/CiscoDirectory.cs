/*
 * Extends the directory display model with two child collections, directory association rows and
 * button rows, each matched to this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDirectory : Display.CiscoDirectory
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "StandardDirectoryCiscoDirectoryAssoc", TargetColumn = "CiscoDirectoryGuid")]
        [Ignore]
        public IEnumerable<Display.StandardDirectoryCiscoDirectoryAssoc> StandardDirectoryCiscoDirectoryAssocRecords { get; set; }
        /// <summary>
        /// The target column is spelled CiscoDirectoryGUID, upper-case unlike the other links.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoButton", TargetColumn = "CiscoDirectoryGUID")]
        [Ignore]
        public IEnumerable<Display.CiscoButton> CiscoButtonRecords { get; set; }
    }
}
