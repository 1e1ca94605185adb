namespace Unique.Framework.PreventiveMaintenanceJob.MVP
{
    /// <summary>
    /// A view that shows one notification at a time for a NotificationPresenter: the title and
    /// description of the current item, and whether paging back or on is possible.
    /// </summary>
    public interface IViewShowNotification
    {
        NotificationPresenter Presenter { get; set; }
        string Title { get; set; }
        string Description { get; set; }
        bool AllowPrevious { get; set; }
        bool IsLastItem { get; set; }
        void ShowNotification();
        void CloseView();
    }
}
