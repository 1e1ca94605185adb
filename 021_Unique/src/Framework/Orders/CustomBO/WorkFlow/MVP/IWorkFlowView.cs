using System.Windows;
using Unique.Framework.Orders.CustomBO.WorkFlow.Model;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.MVP
{
    public interface IZoomLevelChangedEventArgs
    {
        DependencyPropertyChangedEventArgs WPFArgs { get; set; }
    }

    public delegate void ZoomLevelChangedEventHandler(object sender, IZoomLevelChangedEventArgs e);

    /// <summary>
    /// The view half of the work flow pair: shows the work flow it is bound to and reports zoom
    /// changes.
    /// </summary>
    public interface IWorkFlowView
    {
        event ZoomLevelChangedEventHandler ZoomLevelChanged;

        void BindModel(WorkFlowMain p_workFlowModel);
    }
}
