/*
 * Converts legacy Cisco phone records to standard set records for each switch of the Unified
 * Communications Manager type, one switch at a time. It is set to run before content load.
 */
using System.Collections.Generic;

using Unique.CAIRS.Common.Schema;
using Unique.SwitchAPI.Cisco;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.CAIRS.Repairs.Cisco
{
    class ConvertLegacyCiscoPhonesToStandardSetRecords : BaseConvertData
    {
        public override string NeededVersion => "4.0.14.21111";
        public override string ConversionName => "Convert Legacy CiscoPhones To StandardSetRecords";
        public override bool SkipThisConversion => false;
        public override IClsConvertData.RunBeforeOption RunBeforeSetting => IClsConvertData.RunBeforeOption.BeforeContentLoad;

        public override void RunConversion(IConvertDataParams @params)
        {
            List<SwitchInstance> switches = SwitchDataManager<SwitchInstance>
                .DoGetSwitches(Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager);

            // Switches are handled in the order they are returned; an exception from one switch
            // stops the rest.
            foreach (SwitchInstance switchItem in switches)
                Framework.StandardSets.Sync.Cisco.CiscoLegacyToStandardSetConversion.ConvertLegacyRecords(switchItem);
        }
    }
}
