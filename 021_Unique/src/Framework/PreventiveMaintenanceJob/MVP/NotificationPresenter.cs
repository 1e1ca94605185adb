/*
 * Steps through the notification list held in a CheckNotificationModelHelper and keeps every
 * registered view showing the same item. Position indexes Data.Notifications: Next and Previous
 * move it, and ClearCurrent removes the item at it. After each change, all views are refreshed, or
 * they are closed and dropped once no item is left to show. Initialize adds a view and Closed
 * removes one. Initialize reads Current, so the list must not be empty when it is called.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.PreventiveMaintenanceJob.Model;
using Unique.Utilities;

namespace Unique.Framework.PreventiveMaintenanceJob.MVP
{
    public class NotificationPresenter
    {
        public NotificationPresenter(CheckNotificationModelHelper modelData)
        {
            Data = modelData;
            Views = new List<IViewShowNotification>();
        }
        /// <summary>
        /// Starts at 0. After Next moves past the last item it is left one beyond the end, and the
        /// views are closed.
        /// </summary>
        private int Position { get; set; }

        private CheckNotificationModelHelper Data { get; set; }
        private List<IViewShowNotification> Views { get; set; }

        public void Initialize(IViewShowNotification view)
        {
            view.Presenter = this;
            // Current indexes the list directly, so an empty list throws
            // ArgumentOutOfRangeException here.
            DisplayItemForView(view, Current);
            view.ShowNotification();
            this.Views.Add(view);
        }

        public void Closed(IViewShowNotification view)
        {
            this.Views.Remove(view);
        }

        public void Next()
        {
            Navigate(1);
        }

        public void Previous()
        {
            Navigate(-1);
        }

        private int GetMaxPosition()
        {
            return Data.Notifications.Count() - 1;
        }

        /// <summary>
        /// Example with 3 items: at Position 2, Next gives 3 &gt; 2, so all views close and nothing
        /// is displayed. At Position 0, Previous gives -1, which is clamped back to 0 and
        /// redisplayed.
        /// </summary>
        private void Navigate(int direction)
        {
            var maxPosition = GetMaxPosition();

            Position += direction;
            if (Position < 0)
            {
                Position = 0;
            }
            else if (Position > maxPosition)
            {
                // no more next items to show
                CloseAllViews();
                return;
            }

            DisplayCurrent();
        }

        public NotificationModel Current
        {
            get
            {
                return Data.Notifications[Position];
            }
        }

        /// <summary>
        /// Example with [A,B,C] at Position 2: C is removed, the max becomes 1 and Position moves
        /// back to 1, so B is shown. Removing at Position 0 keeps 0, which then points to the
        /// former next item.
        /// </summary>
        public void ClearCurrent()
        {
            Data.Notifications.RemoveAt(Position);
            if (Data.Notifications.Any())
            {
                var maxPosition = GetMaxPosition();

                // no more item beyond maxPosition, move back to last
                if (Position > maxPosition)
                {
                    Position = maxPosition;
                }

                // refresh display
                DisplayCurrent();
            }
            else
            {
                // no more notification to show
                CloseAllViews();
            }
        }

        private void CloseAllViews()
        {
            // Iterates over a copy, so a view that calls Closed from CloseView cannot change Views
            // during the loop.
            var viewArr = Views.ToArray();
            for (int i = 0; i < viewArr.Length; i++)
            {
                viewArr[i].CloseView();
            }

            Views.Clear();
        }

        private void DisplayCurrent()
        {
            var model = Current;
            foreach (IViewShowNotification view in Views)
            {
                DisplayItemForView(view, model);
            }
        }

        private void DisplayItemForView(IViewShowNotification myView, NotificationModel modelItem)
        {
            var maxPosition = GetMaxPosition();
            // Both flags are recomputed on every display because removals change the last index.
            myView.IsLastItem = (Position == maxPosition);
            myView.AllowPrevious = (Position != 0);

            myView.Title = modelItem.Title;
            myView.Description = modelItem.Description;
        }
    }
}
