/*
 * Checks ControlViewModel's change notification. Setting LoadException raises PropertyChanged for
 * it and then for both visibility properties, in that order, and sets HasChanges. Assigning the
 * same Data collection again raises nothing and leaves HasChanges false.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Unique.CAIRS.WPF.Element.DataCompare;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class DataCompareViewModelTests
    {
        [Fact]
        public void ALoadErrorSwitchesBothPanelsAndMarksTheModelChanged()
        {
            var model = new ControlViewModel();
            var changed = new List<string>();
            model.PropertyChanged += (s, e) => changed.Add(e.PropertyName);

            model.LoadException = new InvalidOperationException("Switch not reachable");

            Assert.Equal(new[] { "LoadException", "ExceptionVisibility", "DataVisibility" }, changed);
            Assert.True(model.HasChanges);
        }

        [Fact]
        public void TheSameRowsAgainRaiseNothing()
        {
            var rows = new ObservableCollection<ItemViewModel> { new ItemViewModel("Room", "101", "102") };
            var model = new ControlViewModel { Data = rows };
            // HasChanges is reset after the initializer, so the final assertion shows that the
            // repeated assignment alone did not set it.
            model.HasChanges = false;
            var changed = new List<string>();
            model.PropertyChanged += (s, e) => changed.Add(e.PropertyName);

            model.Data = rows;

            Assert.Empty(changed);
            Assert.False(model.HasChanges);
        }
    }
}
