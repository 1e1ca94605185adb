/*
 * Builds the data of a CALTETIX config file for a Device with a SwitchDTO but no LAN, and checks
 * that this section's rows and attributes are still produced.
 */
using System;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// The data a CALTETIX config file is built from, for a device that has no LAN.
    /// </summary>
    public class DeviceWithoutLanTests
    {
        [Fact]
        public void ADeviceWithoutALanStillGivesItsSectionRowsAndAttributes()
        {
            var device = new Device { GUID = Guid.NewGuid(), SwitchDTO = new SwitchData() };
            var section = new ConfigSection();
            // The section lists the device's table by name, and that is what lets GetSectionData
            // and GetAttributeData pick up the device.
            section.Tables.Add(device.DataTable.TableName);
            var source = new FileDataFromDB { Device = device };

            SectionData rows = source.GetSectionData(section);
            // The second argument is passed as null, and the device's attributes must still be
            // returned.
            AttributeData attributes = source.GetAttributeData(section, null);

            Assert.Single(rows);
            // Attribute keys join the table name and the column name through AttributeData.KeyOf.
            Assert.Equal(device.GUID, attributes[AttributeData.KeyOf(device.DataTable.TableName, "GUID")]);
        }
    }
}
