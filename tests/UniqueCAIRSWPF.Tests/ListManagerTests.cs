/*
 * Checks the static ListManager helpers on an ObservableCollection: moving swaps an item with its
 * neighbour, items at the ends stay put, null is ignored, and MoveItemUp inserts an absent item at
 * the front. The last test covers ItemViewModel.ValuesMatch from the data compare view.
 */
using System.Collections.ObjectModel;
using Unique.CAIRS.WPF.Element.DataCompare;
using Unique.CAIRS.WPF.Util;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class ListManagerTests
    {
        private static ObservableCollection<string> Fields() => new ObservableCollection<string> { "Account", "Building", "Room" };

        [Fact]
        public void MoveItemUpAndDownSwapWithTheNeighbour()
        {
            var fields = Fields();

            // Building at index 1 swaps with Account at index 0. Account, now at index 1, then
            // swaps with Room at index 2.
            ListManager.MoveItemUp(fields, "Building");
            Assert.Equal(new[] { "Building", "Account", "Room" }, fields);

            ListManager.MoveItemDown(fields, "Account");
            Assert.Equal(new[] { "Building", "Room", "Account" }, fields);
        }

        [Fact]
        public void FirstAndLastItemsStayWhereTheyAre()
        {
            var fields = Fields();

            ListManager.MoveItemUp(fields, "Account");
            ListManager.MoveItemDown(fields, "Room");

            Assert.Equal(new[] { "Account", "Building", "Room" }, fields);
        }

        [Fact]
        public void AnItemNotInTheListMovedUpGoesToTheFront()
        {
            var fields = Fields();

            // An absent item is inserted at index 0 rather than ignored, so the list grows to
            // four.
            ListManager.MoveItemUp(fields, "Jack");

            Assert.Equal(new[] { "Jack", "Account", "Building", "Room" }, fields);
        }

        [Fact]
        public void NullItemsAreIgnored()
        {
            var fields = Fields();

            ListManager.MoveItemUp(fields, null);
            ListManager.MoveItemDown(fields, null);
            ListManager.RemoveItem(fields, null);

            Assert.Equal(new[] { "Account", "Building", "Room" }, fields);
        }

        [Fact]
        public void ComparedValuesMatchOnlyWhenExactlyEqual()
        {
            Assert.True(new ItemViewModel("Room", "101", "101").ValuesMatch);
            // Two nulls count as equal, but null and the empty string do not, and the comparison
            // is case-sensitive.
            Assert.True(new ItemViewModel("Room", null, null).ValuesMatch);
            Assert.False(new ItemViewModel("Room", null, "").ValuesMatch);
            Assert.False(new ItemViewModel("Building", "North", "north").ValuesMatch);
        }
    }
}
