using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.Bindable;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    public enum WorkFlowViewStyle : byte
    {
        Standard,
        Condensed
    }

    public enum WorkFlowShowField : byte
    {
        All,
        Required,
        Empty
    }

    /// <summary>
    /// The work flow of one order as the order screen shows it: its time frames, in order, each
    /// holding the work centers that act in it. A load that failed leaves LoadException set.
    /// </summary>
    [Serializable]
    public class WorkFlowMain : BasePropertyManager
    {
        public WorkFlowMain()
        {
            TimeFrameList = new ObservableCollection<TimeFrame>();
        }

        public Guid OrderGUID { get; set; }

        public Exception LoadException { get; set; }

        public ObservableCollection<TimeFrame> TimeFrameList { get; private set; }

        private WorkFlowViewStyle m_viewStyle;
        /// <summary>
        /// The condensed view lets each time frame collapse; the standard view shows them all.
        /// </summary>
        public WorkFlowViewStyle ViewStyle
        {
            get { return m_viewStyle; }
            set
            {
                if (SetPropertyField(ref m_viewStyle, value))
                    OnPropertyChanged(nameof(IsTimeFrameCollapsible), false);
            }
        }

        public bool IsTimeFrameCollapsible
        {
            get { return ViewStyle == WorkFlowViewStyle.Condensed; }
        }

        private WorkFlowShowField m_showFieldOption;
        public WorkFlowShowField ShowFieldOption
        {
            get { return m_showFieldOption; }
            set { SetPropertyField(ref m_showFieldOption, value); }
        }

        /// <summary>
        /// Whether a field is shown under ShowFieldOption: every field, the required ones, or the
        /// ones still without a value.
        /// </summary>
        public bool ShowsField(OrderField field)
        {
            switch (ShowFieldOption)
            {
                case WorkFlowShowField.Required:
                    return field.IsRequired;
                case WorkFlowShowField.Empty:
                    return field.IsEmpty;
                default:
                    return true;
            }
        }

        public TimeFrame AddTimeFrame(int? number)
        {
            var timeFrame = new TimeFrame(this) { Number = number };
            TimeFrameList.Add(timeFrame);
            return timeFrame;
        }

        public List<WorkCenter> GetWorkCenterList()
        {
            return TimeFrameList.SelectMany(t => t.WorkCenterList).ToList();
        }

        /// <summary>
        /// The time frame of the active work center with the lowest number; before any work center
        /// is active, the first time frame.
        /// </summary>
        public TimeFrame GetActiveTimeFrame()
        {
            var active = TimeFrameList
                .Where(t => t.WorkCenterList.Any(w => w.IsActive()))
                .OrderBy(t => t.Number.GetValueOrDefault())
                .FirstOrDefault();
            return active ?? TimeFrameList.OrderBy(t => t.Number.GetValueOrDefault()).FirstOrDefault();
        }

        public void ExpandAll()
        {
            foreach (var timeFrame in TimeFrameList)
                timeFrame.IsExpanded = true;
        }

        public void CollapseAll()
        {
            foreach (var timeFrame in TimeFrameList)
                timeFrame.IsExpanded = false;
        }

        /// <summary>
        /// Raised when a field asks for a component to be picked; the order screen shows its picker.
        /// </summary>
        [field: NonSerialized]
        public event EventHandler<OrderFieldEventArgs> ComponentSelectionRequested;

        internal void OnComponentSelectionRequested(OrderField field)
        {
            ComponentSelectionRequested?.Invoke(this, new OrderFieldEventArgs(field));
        }
    }

    public class OrderFieldEventArgs : EventArgs
    {
        public OrderFieldEventArgs(OrderField field)
        {
            Field = field;
        }

        public OrderField Field { get; private set; }
    }
}
