using System;
using System.Collections.Generic;
using System.Linq;

using Unique.Bindable;

namespace Unique.SwitchAPI.Foundation
{
    /// <summary>
    /// The summary of one device as read from the switch: one item per button, each with the
    /// detail record behind it once that has been loaded.
    /// </summary>
    [Serializable]
    public class MasterSwitchSummaryData
    {
        public MasterSwitchSummaryData()
        {
            this.Items = new List<SwitchSummaryItem>();
        }

        public List<SwitchSummaryItem> Items { get; set; }

        /// <summary>
        /// Checks every loaded detail; items whose detail was never loaded were not edited.
        /// </summary>
        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            bool allHaveValue = true;
            foreach (var item in this.Items.Where(i => i.Detail != null))
            {
                if (!item.Detail.AllRequiredFieldsHaveValue(throwExceptionIfMissingValues)) allHaveValue = false;
            }
            return allHaveValue;
        }

        /// <summary>
        /// True when a loaded detail was edited or marked for deletion.
        /// </summary>
        public bool HasChanges
        {
            get
            {
                return this.Items.Any(i => (i.Detail is ITrackChanges tracked && tracked.HasChanges)
                    || (i.Detail is IDeletableRecord deletable && deletable.IsDeleted));
            }
        }
    }

    /// <summary>
    /// One button of a device summary: its type ("Line", a feature ...) and value as the switch
    /// shows them, and the detail record, which stays Nothing until it is loaded from the switch.
    /// </summary>
    [Serializable]
    public class SwitchSummaryItem
    {
        public string ButtonType { get; set; }

        public string ButtonValue { get; set; }

        public IBindingMaster Detail { get; set; }
    }
}
