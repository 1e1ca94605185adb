/*
 * Reads a device's stored commands, a JSON array in its Commands field, back as a list in stored
 * order through PassthroughDeviceDataAccess.GetCommands.
 */
using Unique.DTO.Table.PassthroughDevice;
using Unique.SwitchAPI.PassthroughDevice;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class PassthroughDeviceCommandsTests
    {
        [Fact]
        public void TheConsoleListsTheStoredCommandsInOrder()
        {
            var device = new DTOBasic { Commands = "[{\"Command\":\"show run\",\"Description\":\"config\"},{\"Command\":\"exit\",\"Description\":\"\"}]" };

            var commands = PassthroughDeviceDataAccess.GetCommands(device);

            Assert.Equal(2, commands.Count);
            // GetSimpleObj gives the command and its description as a pair, in that order.
            Assert.Equal(new[] { "show run", "config" }, commands[0].GetSimpleObj());
            Assert.Equal("exit", commands[1].Command);
        }

        [Fact]
        public void ADeviceWithNoCommandsListsNone()
        {
            // A device whose Commands was never set yields an empty list, not null.
            Assert.Empty(PassthroughDeviceDataAccess.GetCommands(new DTOBasic()));
        }
    }
}
