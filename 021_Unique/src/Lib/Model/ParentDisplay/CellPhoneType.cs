/*
 * Extends the cell phone type display model with the cell phones of that type, matched on
 * CellPhoneTypeGUID.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CellPhoneType : Unique.Lib.Model.Display.CellPhoneType
    {
        #region Children
        /// <summary>
        /// The unqualified CellPhoneMain resolves to the ParentDisplay class of that name, so each
        /// element can also carry its own child collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CellPhoneMain", TargetColumn = "CellPhoneTypeGUID")]
        [Ignore]
        public IEnumerable<CellPhoneMain> CellPhoneMainRecords {get;set;}
        #endregion
    }
}
