using System;
using System.Collections.Generic;

namespace Unique.SP.Security.Model
{
    /// <summary>
    /// The subscriber portal menus of one subscriber, each with whether the subscriber sees it.
    /// It goes through the model state and the session, so it is Serializable.
    /// </summary>
    [Serializable]
    public class SubscriberMenuPrivilegesModel
    {
        private readonly List<MenuAccessItemModel> m_items = new List<MenuAccessItemModel>();

        public SubscriberMenuPrivilegesModel(Guid subscriberGuid)
        {
            SubscriberGUID = subscriberGuid;
        }

        public Guid SubscriberGUID { get; private set; }

        /// <summary>The list the menu management control shows and edits in place.</summary>
        public List<MenuAccessItemModel> GetBindingList()
        {
            return m_items;
        }
    }
}
