/*
 * Checks SearchCollection filtering: Results keep the items of Original that contain SearchText,
 * and TryGetFirst gives the first of them or null when there are none.
 */
using Unique.Meta.Primitive;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class SearchCollectionTests
    {
        [Fact]
        public void TheSearchShowsTheItemsContainingItsTextAndEnterPicksTheFirst()
        {
            var ports = new SearchCollection<string>(new[] { "A-01", "B-02", "a-03" });
            ISearchCollection drilldown = ports;

            ports.SearchText = "a-0";
            // Matching ignores case: 'a-0' finds 'A-01' and 'a-03' but not 'B-02'.
            Assert.Equal(new[] { "A-01", "a-03" }, ports.Results);
            Assert.Equal("A-01", drilldown.TryGetFirst());

            ports.SearchText = "zz";
            Assert.Null(drilldown.TryGetFirst());

            ports.Original.Add("zz-9");
            // A change to Original shows only after UpdateSearchResults.
            ports.UpdateSearchResults();
            Assert.Equal("zz-9", drilldown.TryGetFirst());
        }
    }
}
