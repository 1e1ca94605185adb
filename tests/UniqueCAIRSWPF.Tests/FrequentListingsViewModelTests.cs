/*
 * Checks that AddTitleIfMissing keeps Items in title order, ignores a title already present
 * regardless of case ("sales" against "Sales"), and skips an empty title.
 */
using System.Linq;
using Unique.CAIRS.WPF.PhoneBook;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class FrequentListingsViewModelTests
    {
        [Fact]
        public void ANewTagGoesInTitleOrderAndAKnownTagIsNotAddedTwice()
        {
            var model = new FrequentListingsViewModel();
            model.LoadTitles(new[] { "Billing", "Sales" });

            model.AddTitleIfMissing("Help Desk");
            model.AddTitleIfMissing("sales");
            model.AddTitleIfMissing("Zoning");
            model.AddTitleIfMissing("");

            Assert.Equal(new[] { "Billing", "Help Desk", "Sales", "Zoning" }, model.Items.Select(i => i.Title));
        }
    }
}
