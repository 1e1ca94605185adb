/*
 * Checks how MasterSwitchSummaryData rolls its items' Detail objects up into required-value and
 * change checks, and how MasterDirectoryNumber requires its number. Detail is a minimal record
 * implementing the binding, change-tracking and delete interfaces. Its Complete flag decides
 * whether it reports its required fields as present.
 */
using System;
using Unique.Bindable;
using Unique.SwitchAPI.Cisco.DataTransfer;
using Unique.SwitchAPI.Foundation;
using Xunit;

namespace Unique.Tests
{
    public class SwitchSummaryTests
    {
        /// <summary>
        /// Throws only when asked to and incomplete; otherwise it just returns Complete.
        /// </summary>
        private class Detail : IBindingMaster, ITrackChanges, IDeletableRecord
        {
            public bool Complete = true;
            public bool HasChanges { get; set; }
            public bool IsDeleted { get; set; }

            public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
            {
                if (!Complete && throwExceptionIfMissingValues) throw new InvalidOperationException("Line number missing");
                return Complete;
            }

            public bool Validate(bool throwExceptionIfNotValid) => true;
        }

        [Fact]
        public void OnlyLoadedDetailsAreCheckedForRequiredValues()
        {
            var summary = new MasterSwitchSummaryData();
            // The first item has no Detail and so is skipped; only the second, incomplete one
            // decides the result.
            summary.Items.Add(new SwitchSummaryItem { ButtonType = "Line", ButtonValue = "4100" });
            var incomplete = new Detail { Complete = false };
            summary.Items.Add(new SwitchSummaryItem { ButtonType = "Line", ButtonValue = "4101", Detail = incomplete });

            // Incomplete gives false without throwing, throws when asked to, and gives true once
            // Complete is set.
            Assert.False(summary.AllRequiredFieldsHaveValue(false));
            Assert.Throws<InvalidOperationException>(() => summary.AllRequiredFieldsHaveValue(true));

            incomplete.Complete = true;
            Assert.True(summary.AllRequiredFieldsHaveValue(true));
        }

        [Fact]
        public void AnEditedOrDeletedDetailIsAChange()
        {
            var detail = new Detail();
            var summary = new MasterSwitchSummaryData();
            // A summary whose detail is neither edited nor deleted has no changes; setting either
            // flag makes the summary changed.
            summary.Items.Add(new SwitchSummaryItem { ButtonType = "Speed Dial", Detail = detail });
            Assert.False(summary.HasChanges);

            detail.IsDeleted = true;
            Assert.True(summary.HasChanges);

            detail.IsDeleted = false;
            detail.HasChanges = true;
            Assert.True(summary.HasChanges);
        }

        [Fact]
        public void TheNumberButtonAsksItsOwnerForTheSelectionScreen()
        {
            var line = new MasterDirectoryNumber();
            ISelectCustomData asked = null;
            // SelectionRequested raises SelectionEvent with the DirectoryNumber itself as the
            // event data.
            line.DirectoryNumber.SelectionEvent += (s, e) => asked = e.Data;

            line.DirectoryNumber.SelectionRequested();

            Assert.Same(line.DirectoryNumber, asked);
        }

        [Fact]
        public void ALineWithoutItsNumberIsIncomplete()
        {
            var line = new MasterDirectoryNumber();

            // With no number, the required check gives false and Validate(true) throws
            // ApplicationException. After "4100" is set, Validate passes.
            Assert.False(line.AllRequiredFieldsHaveValue(false));
            Assert.Throws<ApplicationException>(() => line.Validate(true));

            line.DirectoryNumber.Value = "4100";
            Assert.True(line.Validate(true));
        }
    }
}
