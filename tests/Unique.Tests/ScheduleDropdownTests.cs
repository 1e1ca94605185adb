/*
 * Checks that Dropdown.TranslateRecurrenceRate holds a rate of 300 at 255, the largest byte value,
 * rather than wrapping.
 */
using Unique.Framework.Scheduling.Model;
using Xunit;

namespace Unique.Tests
{
    public class ScheduleDropdownTests
    {
        [Fact]
        public void ARecurrenceRateAboveAByteIsHeldAtItsLargestValue()
        {
            Assert.Equal(255, Dropdown.TranslateRecurrenceRate("300"));
        }
    }
}
