using System;
using System.Data;
using Unique.Lib.Model.Display.TdmToVoip;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// A TDM set converted to a phone on a Cisco Unified Communications Manager switch.
    /// </summary>
    [Serializable]
    public class TdmToCisco : TdmToVoipBase
    {
        public TdmToCisco()
        {
        }

        public TdmToCisco(DataSet tdmDs) : base(tdmDs)
        {
        }

        public override SwitchType VoipSwitchType => SwitchType.Unified_Communications_Manager;

        /// <summary>A List of CiscoPhoneNumberList.</summary>
        protected override object LoadDnList(Guid switchGuid, string number)
        {
            return CiscoPhoneNumberList.GetCiscoDnList(switchGuid, number);
        }
    }
}
