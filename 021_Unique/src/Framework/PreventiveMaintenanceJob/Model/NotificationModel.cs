/*
 * NotificationModel carries one job's GUID, title and description for display.
 * CheckNotificationModelHelper stores a list of them in a ModelState under the "NotificationList"
 * key, and its getter casts whatever is stored there to List<NotificationModel>.
 */
using System;
using System.Collections.Generic;
using Unique.Utilities;

namespace Unique.Framework.PreventiveMaintenanceJob.Model
{
    [Serializable]
    public class NotificationModel
    {
        public Guid GUID { get; set; }
        public string Title { get; set; }
        public string Description { get; set; }
    }

    public class CheckNotificationModelHelper : Unique.Model.BaseModelStateHelper
    {
        public CheckNotificationModelHelper(ModelState p_modelState)
            : base(p_modelState)
        {
        }
        private const string KEY = "NotificationList";


        public List<NotificationModel> Notifications { get { return (List<NotificationModel>)GetValue(KEY); } set { SetValue(KEY, value); } }
    }
}
