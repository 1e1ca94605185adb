/*
 * Checks three WorkFlowMain rules: activating a work center makes its time frame the active one,
 * and only one center stays active; ShowFieldOption picks which fields ShowsField lets through;
 * and only the Condensed view style makes time frames collapsible.
 */
using System;
using Unique.Framework.Orders.CustomBO.WorkFlow.Model;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class WorkFlowMainTests
    {
        [Fact]
        public void ActivatingAWorkCenterMovesTheActiveTimeFrameToIt()
        {
            var workFlow = new WorkFlowMain();
            var first = workFlow.AddTimeFrame(1).AddWorkCenter(Guid.NewGuid(), "Receive");
            var second = workFlow.AddTimeFrame(2).AddWorkCenter(Guid.NewGuid(), "Install");
            // Before any Activate call, the first time frame added is the active one.
            Assert.Same(first.TimeFrame, workFlow.GetActiveTimeFrame());

            second.Activate();
            Assert.Same(second.TimeFrame, workFlow.GetActiveTimeFrame());

            first.Activate();
            // Activating one center deactivates the other.
            Assert.True(first.IsActive());
            Assert.False(second.IsActive());
        }

        [Fact]
        public void ShowFieldOptionPicksRequiredOrEmptyFields()
        {
            var workFlow = new WorkFlowMain();
            var required = new OrderField { IsRequired = true, Value = "x" };
            // A value of only whitespace counts as empty.
            var empty = new OrderField { Value = " " };

            workFlow.ShowFieldOption = WorkFlowShowField.Required;
            Assert.True(workFlow.ShowsField(required));
            Assert.False(workFlow.ShowsField(empty));

            workFlow.ShowFieldOption = WorkFlowShowField.Empty;
            // Under Empty, a required field that has a value is not shown.
            Assert.False(workFlow.ShowsField(required));
            Assert.True(workFlow.ShowsField(empty));
        }

        [Fact]
        public void OnlyTheCondensedViewCollapsesTimeFrames()
        {
            var workFlow = new WorkFlowMain();
            // The default view style does not collapse time frames.
            Assert.False(workFlow.IsTimeFrameCollapsible);

            workFlow.ViewStyle = WorkFlowViewStyle.Condensed;

            Assert.True(workFlow.IsTimeFrameCollapsible);
        }
    }
}
