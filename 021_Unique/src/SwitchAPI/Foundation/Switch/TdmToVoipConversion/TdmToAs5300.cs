using System;
using System.Data;
using Unique.Lib.Model.Display.TdmToVoip;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// A TDM set converted to a phone on a AS5300 switch.
    /// </summary>
    [Serializable]
    public class TdmToAs5300 : TdmToVoipBase
    {
        public TdmToAs5300()
        {
        }

        public TdmToAs5300(DataSet tdmDs) : base(tdmDs)
        {
        }

        public override SwitchType VoipSwitchType => SwitchType.AS5300;

        /// <summary>A List of As5300PhoneNumberList.</summary>
        protected override object LoadDnList(Guid switchGuid, string number)
        {
            return As5300PhoneNumberList.GetAs5300DnList(switchGuid, number);
        }
    }
}
