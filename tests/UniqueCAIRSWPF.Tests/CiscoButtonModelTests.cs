/*
 * Covers the intercom and BLF speed-dial button models that wrap their DTOs. ShouldSave reports
 * true only after Data is edited, and GetValidationError returns an empty string when valid or a
 * message naming the failed rule.
 */
using Unique.Framework.StandardDirectory.Model;
using Xunit;
using Intercom = Unique.DTO.Table.CiscoIntercom.DTOBasic;
using SpeedDialBlf = Unique.DTO.Table.CiscoSpeedDialBlf.DTOBasic;

namespace UniqueCAIRSWPF.Tests
{
    public class CiscoButtonModelTests
    {
        [Fact]
        public void AnEditedIntercomIsToBeSavedAndAnUntouchedOneIsNot()
        {
            var model = new CiscoIntercomModel(new Intercom { IntercomNumber = "2001", AlertingName = "Desk" });
            Assert.False(model.ShouldSave());

            // Changing a Data property after construction is what makes ShouldSave turn true.
            model.Data.AlertingName = "Front desk";

            Assert.True(model.ShouldSave());
            Assert.Equal(string.Empty, model.GetValidationError());
        }

        [Fact]
        public void AnAssignedButtonNeedsItsNumberAndAnUnassignedOneDoesNot()
        {
            var model = new CiscoBLFSpeedDialModel(new SpeedDialBlf { Label = "Boss" });
            Assert.Equal("Directory Number is required.", model.GetValidationError());

            // Marking the button unassigned lifts the directory number requirement.
            model.Data.Unassigned = true;

            Assert.Equal(string.Empty, model.GetValidationError());
        }

        [Fact]
        public void AnAsciiLabelWithOtherCharactersIsRefused()
        {
            // The é is outside ASCII, so the label is refused even though the directory number is
            // present.
            var model = new CiscoBLFSpeedDialModel(new SpeedDialBlf { DirectoryNumber = "2002", ASCIILabel = "Café" });

            Assert.Equal("ASCII Label may hold only ASCII characters.", model.GetValidationError());
        }
    }
}
