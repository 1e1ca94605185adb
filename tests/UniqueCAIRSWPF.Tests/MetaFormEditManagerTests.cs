/*
 * Checks how MetaFormEditManager joins edit controls: once a control is added, the manager passes
 * its ApplyRelatedValue and InitNewRecord events on to the other controls. A stub control records
 * every argument it is handed and answers TryApplyValue with its Accepts flag, so each test reads
 * who received what. A related value stops at the first control that accepts it, a new record
 * reaches all the others, and Dispose ends the joining.
 */
using System.Collections.Generic;
using Unique.Framework.MetaAssoc.Client;
using Unique.Meta.BaseRule;
using Unique.Model.OptionSet;
using Unique.Utilities;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    public class MetaFormEditManagerTests
    {
        /// <summary>
        /// Raises its events on demand through RaiseRelatedValue and RaiseNewRecord; every other
        /// member returns a fixed value or does nothing.
        /// </summary>
        private class EditControl : IMetaEditControl
        {
            /// <summary>
            /// TryApplyValue returns this flag; it starts false, so a control refuses unless the
            /// test sets it.
            /// </summary>
            public bool Accepts;
            /// <summary>
            /// Arguments from TryApplyValue and ApplyNewRecordValues, in the order they arrive.
            /// </summary>
            public readonly List<object> Received = new List<object>();

            public string TableName => null;
            public RuleSet MetaRuleSet => null;
            public MetaFormEditManager MetaEditManager { get; set; }
            public bool HasChanges => false;
            public string SyncronizationKey => string.Empty;
            public event FocusChangedEventHandler FocusChanged;
            public event ApplyValueEventHandler ApplyRelatedValue;
            public event InitNewRecordEventHandler InitNewRecord;
            public event AfterDataLoadedEventHandler AfterDataLoaded;
            public void RaiseRelatedValue(ApplyValueEventArgs e) => ApplyRelatedValue?.Invoke(this, e);
            public void RaiseNewRecord(InitNewRecordEventArgs e) => InitNewRecord?.Invoke(this, e);
            public void AfterInitialize() { }
            public void AfterLoadData(ModelState p_modelState) { }
            public void RemoveFromParent() { }
            public void ApplyNewRecordValues(InitNewRecordEventArgs e) => Received.Add(e);
            public void CommitPendingChanges() { }
            public bool TryApplyValue(ApplyValueEventArgs e) { Received.Add(e); return Accepts; }
            public bool ValidateData(bool showError) => true;
        }

        [Fact]
        public void ARelatedValueGoesToTheOtherEditorsUntilOneTakesIt()
        {
            var manager = new MetaFormEditManager();
            var source = new EditControl();
            var refuses = new EditControl();
            var takes = new EditControl { Accepts = true };
            var last = new EditControl { Accepts = true };
            // The value is offered in this order, as the results below show: 'refuses' before
            // 'takes', and 'last' not at all.
            foreach (var c in new[] { source, refuses, takes, last }) manager.AddControl(c);

            var e = new ApplyValueEventArgs { RelatedTable = "SetMain", RelatedField = "Name", NewValue = "x" };
            source.RaiseRelatedValue(e);

            // AddControl hands the manager to the control.
            Assert.Same(manager, source.MetaEditManager);
            // The raising control is not offered its own value.
            Assert.Empty(source.Received);
            Assert.Single(refuses.Received);
            Assert.Single(takes.Received);
            // 'takes' accepted, so 'last' is never asked, even though it would accept.
            Assert.Empty(last.Received);
        }

        [Fact]
        public void ANewRecordInOneEditorLetsEveryOtherEditorApplyItsValues()
        {
            var manager = new MetaFormEditManager();
            var source = new EditControl();
            var other1 = new EditControl();
            var other2 = new EditControl();
            foreach (var c in new[] { source, other1, other2 }) manager.AddControl(c);

            // A new record has no stopping point: each other control gets the arguments.
            source.RaiseNewRecord(new InitNewRecordEventArgs());

            Assert.Empty(source.Received);
            Assert.Single(other1.Received);
            Assert.Single(other2.Received);
        }

        [Fact]
        public void AfterDisposeEditorsAreNoLongerJoined()
        {
            var manager = new MetaFormEditManager();
            var source = new EditControl();
            var other = new EditControl();
            manager.AddControl(source);
            manager.AddControl(other);
            ItemSelectedEventArgs selected = null;
            manager.LoadParameterSelected += (s, e) => selected = e;
            var item = new ItemSelectedEventArgs { SelectedItem = new OptionSetItem("Phone") };
            // The manager hands the same argument object on to its LoadParameterSelected
            // subscribers.
            manager.OnLoadParameterSelected(source, item);
            Assert.Same(item, selected);

            manager.Dispose();
            // After Dispose the manager no longer passes this event on.
            source.RaiseNewRecord(new InitNewRecordEventArgs());
            Assert.Empty(other.Received);
        }
    }
}
