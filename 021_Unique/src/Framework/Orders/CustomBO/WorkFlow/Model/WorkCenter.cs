using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.Bindable;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    /// <summary>
    /// A user who may be assigned the work of a work center.
    /// </summary>
    [Serializable]
    public class WorkCenterUser
    {
        public Guid GUID { get; set; }
        public string Name { get; set; }

        public override string ToString()
        {
            return Name;
        }
    }

    /// <summary>
    /// A work center acting in one time frame of the work flow: its fields, the user it is sent to
    /// with a note, and whether the order currently waits on it.
    /// </summary>
    [Serializable]
    public class WorkCenter : BasePropertyManager
    {
        private bool m_isActive;
        private bool m_authorizedUsersRequested;
        private bool m_unassignedFieldsRequested;

        public WorkCenter(TimeFrame timeFrame)
        {
            TimeFrame = timeFrame;
            FieldList = new ObservableCollection<OrderField>();
            AuthorizedUserList = new ObservableCollection<WorkCenterUser>();
            UnassignedFieldList = new ObservableCollection<OrderField>();
        }

        public TimeFrame TimeFrame { get; private set; }

        public Guid GUID { get; set; }

        public string Name { get; set; }

        public ObservableCollection<OrderField> FieldList { get; private set; }

        /// <summary>
        /// The fields shown under the work flow's ShowFieldOption.
        /// </summary>
        public List<OrderField> VisibleFieldList
        {
            get { return FieldList.Where(f => TimeFrame.Main.ShowsField(f)).ToList(); }
        }

        public ObservableCollection<WorkCenterUser> AuthorizedUserList { get; private set; }

        public ObservableCollection<OrderField> UnassignedFieldList { get; private set; }

        private WorkCenterUser m_userAssigned;
        public WorkCenterUser UserAssigned
        {
            get { return m_userAssigned; }
            set { SetPropertyField(ref m_userAssigned, value); }
        }

        public string DefaultUserMessage { get; set; }

        private string m_userMessage;
        public string UserMessage
        {
            get { return m_userMessage; }
            set { SetPropertyField(ref m_userMessage, value); }
        }

        public bool IsActive()
        {
            return m_isActive;
        }

        /// <summary>
        /// Makes this the work center the order waits on; every other work center of the work flow
        /// stops being active.
        /// </summary>
        public void Activate()
        {
            foreach (var workCenter in TimeFrame.Main.GetWorkCenterList())
                workCenter.SetActive(workCenter == this);
        }

        internal void SetActive(bool isActive)
        {
            if (m_isActive == isActive) return;
            m_isActive = isActive;
            OnPropertyChanged(nameof(IsActive));
        }

        /// <summary>
        /// Loads the users who may take this work center's work, once.
        /// </summary>
        public void BeginLoadAuthorizedUserList()
        {
            if (m_authorizedUsersRequested) return;
            m_authorizedUsersRequested = true;
            AsyncDataRequest.Begin(AsyncDataRequest.AuthorizedUsers, GUID, data =>
            {
                var users = data as IEnumerable<WorkCenterUser>;
                if (users == null) return;
                foreach (var user in users)
                    AuthorizedUserList.Add(user);
            });
        }

        /// <summary>
        /// Loads the order fields no work center holds yet, once, so they can be assigned here.
        /// </summary>
        public void BeginLoadUnassignedFieldsList()
        {
            if (m_unassignedFieldsRequested) return;
            m_unassignedFieldsRequested = true;
            AsyncDataRequest.Begin(AsyncDataRequest.UnassignedFields, GUID, data =>
            {
                var fields = data as IEnumerable<OrderField>;
                if (fields == null) return;
                foreach (var field in fields)
                {
                    field.WorkCenter = this;
                    UnassignedFieldList.Add(field);
                }
            });
        }
    }
}
