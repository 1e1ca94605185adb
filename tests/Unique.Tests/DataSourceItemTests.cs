/*
 * Tests how DataSourceItem builds the value and display text of dropdown entries for a whole
 * table, a single field, or a special item that stands for a fixed value. They also test how
 * section sources are compared.
 */
using Unique.Framework.Billing.Dynamic.Model;
using Xunit;

namespace Unique.Tests
{
    public class DataSourceItemTests
    {
        [Fact]
        public void AFieldItemStoresTableAndFieldAndShowsTheFieldsCaption()
        {
            // The arguments are the caption, the table and the field. The value text uses the raw
            // field name and the display text uses CustomFieldName.
            var item = DataSourceItem.NewFromTable("Billing Period", "BillingPeriod", "Period_Name");
            item.CustomFieldName = "Period";

            Assert.Equal("Billing Period: Period_Name", item.GetDropdownValueText());
            Assert.Equal("Billing Period: Period", item.GetDropdownDisplayText());
        }

        [Fact]
        public void AWholeTableItemUsesItsNameOnly()
        {
            // An empty field name makes this a whole-table item, so both texts are the caption
            // alone.
            var item = DataSourceItem.NewFromTable("Invoice", "BillingRunCostTransferInvoices", string.Empty);

            Assert.Equal("Invoice", item.GetDropdownValueText());
            Assert.Equal("Invoice", item.GetDropdownDisplayText());
        }

        [Fact]
        public void ASpecialItemKeepsTheValueItStandsFor()
        {
            // The caption is what the dropdown shows, and DefaultValue holds the tab character
            // that the entry stands for.
            var item = DataSourceItem.NewWithDefaultValue("(Tab)", "\t");

            Assert.True(item.HasDefaultValue);
            Assert.Equal("\t", item.DefaultValue);
            Assert.Equal("(Tab)", item.GetDropdownValueText());
        }

        [Fact]
        public void SectionSourceMatchesIgnoringSurroundingSpacesAndCase()
        {
            // The values are trimmed and compared without regard to case, and a null source never
            // matches.
            Assert.True(DataSourceItem.SourceMatches(" fv50 ", "FV50"));
            Assert.False(DataSourceItem.SourceMatches("FV50", "FB60"));
            Assert.False(DataSourceItem.SourceMatches(null, "FV50"));
        }
    }
}
