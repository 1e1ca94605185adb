/*
 * Extends the Cisco authentication mode display model with the certification authority proxy
 * function information groups that use this mode.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAuthenticationMode : Unique.Lib.Model.Display.CiscoAuthenticationMode
    {
        #region Children
        /// <summary>
        /// The child table refers to this record through AuthenticationModeGuid, which is matched
        /// against this record's GUID. The element type is the Display model.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoCertificationAuthorityProxyFunctionInformationGroup", TargetColumn = "AuthenticationModeGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CiscoCertificationAuthorityProxyFunctionInformationGroup> CiscoCertificationAuthorityProxyFunctionInformationGroupRecords {get;set;}
        #endregion
    }
}
