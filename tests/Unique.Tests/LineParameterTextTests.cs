/*
 * Round-trips a stored transport type through the CALTETIX line parameter text: it is translated
 * to the text sent to the switch, then read back with the parameter name the switch reports.
 */
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData;
using Xunit;
using LineParameterDTO = Unique.DTO.Table.CALTETIXStationLineParameter;

namespace Unique.Tests
{
    /// <summary>
    /// A stored line parameter value sent to the CALTETIX switch as text.
    /// </summary>
    public class LineParameterTextTests
    {
        [Fact]
        public void AStoredTransportTypeIsSentAsTheTextTheSwitchReportsForIt()
        {
            // Turns the stored byte value into the text sent to the switch.
            string sent = SwitchLineParameterUtility.TranslateData__TransportType((byte)LineParameterDTO.TransportType.TCP_Preferred);

            // Reading the text back as the primary registrar transport type must give the same
            // byte, so the two translations must agree with each other.
            byte? readBack = SwitchLineParameterUtility.Caltetix3cValueToTransportType(new LineParameter { name = LineParameterName.PrimaryRegistrarTransportType, value = sent });

            Assert.Equal((byte)LineParameterDTO.TransportType.TCP_Preferred, readBack);
        }
    }
}
