/*
 * Groups the work centers of one work flow step, creating each through AddWorkCenter so it links
 * back to this step and, through Main, to its WorkFlowMain; IsExpanded is the flag that ExpandAll
 * and CollapseAll set.
 */
using System;
using System.Collections.ObjectModel;
using Unique.Bindable;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    /// <summary>
    /// One step of the work flow: the work centers that act at the same time, numbered in the order
    /// the steps run.
    /// </summary>
    [Serializable]
    public class TimeFrame : BasePropertyManager
    {
        public TimeFrame(WorkFlowMain main)
        {
            Main = main;
            WorkCenterList = new ObservableCollection<WorkCenter>();
        }

        public WorkFlowMain Main { get; private set; }

        /// <summary>
        /// GetActiveTimeFrame sorts steps by this, counting null as 0.
        /// </summary>
        public int? Number { get; set; }

        public string Caption { get; set; }

        public ObservableCollection<WorkCenter> WorkCenterList { get; private set; }

        /// <summary>
        /// Steps start expanded.
        /// </summary>
        private bool m_isExpanded = true;
        public bool IsExpanded
        {
            get { return m_isExpanded; }
            set
            {
                // Unchanged values raise no notification.
                if (m_isExpanded == value) return;
                m_isExpanded = value;
                OnPropertyChanged(nameof(IsExpanded), false);
            }
        }

        public WorkCenter AddWorkCenter(Guid guid, string name)
        {
            // WorkCenter's Activate and VisibleFieldList reach Main through this back link.
            var workCenter = new WorkCenter(this) { GUID = guid, Name = name };
            WorkCenterList.Add(workCenter);
            return workCenter;
        }
    }
}
