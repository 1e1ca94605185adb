/*
 * Extends the Display AliFileTransfer with its log entries, linked through AliFileTransferGUID to
 * this GUID.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AliFileTransfer : Unique.Lib.Model.Display.AliFileTransfer
    {
        /// <summary>
        /// Null until assigned, since nothing in this class loads it.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AliFileTransferLog", TargetColumn = "AliFileTransferGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AliFileTransferLog> AliFileTransferLogRecords { get; set; }
    }
}
