/*
 * Extends the common phone profile display model with device information group rows whose
 * CommonPhoneProfileGuid matches this row's GUID, per the ForeignKey attribute.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCommonPhoneProfile : Display.CiscoCommonPhoneProfile
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CiscoDeviceInformationGroup", TargetColumn = "CommonPhoneProfileGuid")]
        [Ignore]
        public IEnumerable<Display.CiscoDeviceInformationGroup> CiscoDeviceInformationGroupRecords { get; set; }
    }
}
