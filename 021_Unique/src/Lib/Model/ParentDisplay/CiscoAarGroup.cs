/*
 * Extends the Cisco AAR group display model with the device information groups that point back to
 * it through AARGroupGuid.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAarGroup : Unique.Lib.Model.Display.CiscoAarGroup
    {
        #region Children
        /// <summary>
        /// The link column is AARGroupGuid, with this casing. The element type is the Display
        /// model.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "AARGroupGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords {get;set;}
        #endregion
    }
}
